/*
 * Maps the KortingJaar entity to its table, naming each price column and optionally linking a row
 * to an Accommodatie. There is no Properties section, so the nullability and size of every column
 * follow from the CLR property types.
 */
using System.Data.Entity.ModelConfiguration;
using System.ComponentModel.DataAnnotations.Schema;
using ServiceStack.DataAnnotations;

namespace Garrofen.Data.Models.Mapping
{
    public class KortingJaarMap : EntityTypeConfiguration<KortingJaar>
    {
        /// <summary>
        /// HasOptional below lets a KortingJaar exist without an accommodation, so AccommodatieID
        /// has to accept null.
        /// </summary>
        public KortingJaarMap()
        {
            // Primary Key
            this.HasKey(t => t.ID);

            // Table & Column Mappings
            this.ToTable("KortingJaar");
            this.Property(t => t.ID).HasColumnName("ID");
            this.Property(t => t.Jaar).HasColumnName("Jaar");
            // The AccommodatieID property is stored in a column named Accommodatie, not
            // AccommodatieID, so raw SQL must use that name.
            this.Property(t => t.AccommodatieID).HasColumnName("Accommodatie");
            this.Property(t => t.Dagprijs).HasColumnName("Dagprijs");
            this.Property(t => t.Kortweekendprijs).HasColumnName("Kortweekendprijs");
            this.Property(t => t.Weekendprijs).HasColumnName("Weekendprijs");
            this.Property(t => t.Midweekprijs).HasColumnName("Midweekprijs");
            this.Property(t => t.Weekprijs).HasColumnName("Weekprijs");
            this.Property(t => t.Prijs1).HasColumnName("Prijs1");
            this.Property(t => t.Prijs2).HasColumnName("Prijs2");
            this.Property(t => t.Prijs3).HasColumnName("Prijs3");
            this.Property(t => t.Prijs4).HasColumnName("Prijs4");
            this.Property(t => t.VoorKortingen).HasColumnName("VoorKortingen");

            // Relationships
            this.HasOptional(t => t.Accommodatie)
                .WithMany(t => t.KortingJaar)
                .HasForeignKey(d => d.AccommodatieID);

        }
    }
}
