/*
 * Maps PrijsOmschrijving to its table with an ID key and a required Naam-style Omschrijving of at
 * most 255 characters. It also links each description to one Prijs and one Taal through required
 * foreign keys, and exposes the reverse collections on both parents.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class PrijsOmschrijvingMap : EntityTypeConfiguration<PrijsOmschrijving>
    {
        public PrijsOmschrijvingMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Properties
            Property(t => t.Omschrijving)
                .IsRequired()
                .HasMaxLength(255);

            // Table & Column Mappings
            this.ToTable("PrijsOmschrijving");
            Property(t => t.ID).HasColumnName("ID");
            Property(t => t.PrijsID).HasColumnName("PrijsID");
            Property(t => t.TaalID).HasColumnName("TaalID");
            Property(t => t.Omschrijving).HasColumnName("Omschrijving");

            // Relationships
            this.HasRequired(t => t.Prijs)
                .WithMany(t => t.PrijsOmschrijving)
                .HasForeignKey(d => d.PrijsID);
            // The second required relationship means a description cannot be saved without a
            // TaalID that matches an existing Taal.
            this.HasRequired(t => t.Taal)
                .WithMany(t => t.PrijsOmschrijving)
                .HasForeignKey(d => d.TaalID);
        }
    }
}
