/*
 * Maps the Kortingperiode entity: its key, a required Naam of at most 50 characters, the column
 * name of each price, date and rule property, and a required link to its KortingJaar. A period row
 * therefore cannot be saved without its parent year row. The Kortingperiode collection on
 * KortingJaar is configured only here, since KortingJaarMap leaves it out.
 */
using System.Data.Entity.ModelConfiguration;
using System.ComponentModel.DataAnnotations.Schema;
using ServiceStack.DataAnnotations;

namespace Garrofen.Data.Models.Mapping
{
    public class KortingperiodeMap : EntityTypeConfiguration<Kortingperiode>
    {
        public KortingperiodeMap()
        {
            // Primary Key
            this.HasKey(t => t.ID);

            // Properties
            this.Property(t => t.Naam)
                .IsRequired()
                .HasMaxLength(50);

            // Table & Column Mappings
            this.ToTable("Kortingperiode");
            this.Property(t => t.ID).HasColumnName("ID");
            // Vanaf and TotEnMet get no extra facets, so their column types and nullability come
            // from the property types.
            this.Property(t => t.Vanaf).HasColumnName("Vanaf");
            this.Property(t => t.TotEnMet).HasColumnName("TotEnMet");
            this.Property(t => t.Dagprijs).HasColumnName("Dagprijs");
            this.Property(t => t.Kortweekendprijs).HasColumnName("Kortweekendprijs");
            this.Property(t => t.Weekendprijs).HasColumnName("Weekendprijs");
            this.Property(t => t.Midweekprijs).HasColumnName("Midweekprijs");
            this.Property(t => t.Weekprijs).HasColumnName("Weekprijs");
            this.Property(t => t.Prijs1).HasColumnName("Prijs1");
            this.Property(t => t.Prijs2).HasColumnName("Prijs2");
            this.Property(t => t.Prijs3).HasColumnName("Prijs3");
            this.Property(t => t.Prijs4).HasColumnName("Prijs4");
            this.Property(t => t.PeriodePrijs).HasColumnName("PeriodePrijs");
            this.Property(t => t.Percentage).HasColumnName("Percentage");
            this.Property(t => t.Regelnummer).HasColumnName("Regelnummer");
            // The scalar KortingJaar holds the parent's key, while KortingJaar1 below is the
            // navigation object for that same row.
            this.Property(t => t.KortingJaar).HasColumnName("KortingJaar");
            this.Property(t => t.BoekbaarPerioden).HasColumnName("BoekbaarPerioden");
            this.Property(t => t.Aankomstdagen).HasColumnName("Aankomstdagen");
            this.Property(t => t.Minimumnachten).HasColumnName("Minimumnachten");
            this.Property(t => t.Naam).HasColumnName("Naam");
            this.Property(t => t.NietInbegrepen).HasColumnName("NietInbegrepen");

            // Relationships
            this.HasRequired(t => t.KortingJaar1)
                .WithMany(t => t.Kortingperiode)
                .HasForeignKey(d => d.KortingJaar);

        }
    }
}
