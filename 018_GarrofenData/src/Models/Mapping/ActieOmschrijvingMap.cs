/*
 * Maps ActieOmschrijving to its table with a required Omschrijving of up to 255 characters. It has
 * two required foreign keys: Actie points to an Actie row through the Actie1 navigation, and Land
 * points to a Taal row.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class ActieOmschrijvingMap : EntityTypeConfiguration<ActieOmschrijving>
    {
        public ActieOmschrijvingMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Properties
            this.Property(t => t.Omschrijving)
                .IsRequired()
                .HasMaxLength(255);

            // Table & Column Mappings
            this.ToTable("ActieOmschrijving");
            this.Property(t => t.ID).HasColumnName("ID");
            this.Property(t => t.Actie).HasColumnName("Actie");
            this.Property(t => t.Land).HasColumnName("Land");
            this.Property(t => t.Omschrijving).HasColumnName("Omschrijving");

            // Relationships
            this.HasRequired(t => t.Actie1)
                .WithMany(t => t.ActieOmschrijving)
                .HasForeignKey(d => d.Actie);
            // Land is the key column for Taal, so each row pairs one Actie with one Taal, and both
            // parents list these rows in their ActieOmschrijving collections.
            this.HasRequired(t => t.Taal)
                .WithMany(t => t.ActieOmschrijving)
                .HasForeignKey(d => d.Land);

        }
    }
}
