/*
 * Maps KenmerkOmschrijving rows, each holding a required description of up to 255 characters. Each
 * row is tied to one Kenmerk and one Taal through the Kenmerk and Land key columns.
 */
using System.Data.Entity.ModelConfiguration;
using System.ComponentModel.DataAnnotations.Schema;
using ServiceStack.DataAnnotations;

namespace Garrofen.Data.Models.Mapping
{
    public class KenmerkOmschrijvingMap : EntityTypeConfiguration<KenmerkOmschrijving>
    {
        public KenmerkOmschrijvingMap()
        {
            // Primary Key
            this.HasKey(t => t.ID);

            // Properties
            this.Property(t => t.Omschrijving)
                .IsRequired()
                .HasMaxLength(255);

            // Table & Column Mappings
            this.ToTable("KenmerkOmschrijving");
            this.Property(t => t.ID).HasColumnName("ID");
            // The scalar Kenmerk property is the foreign key, and Kenmerk1 below is the navigation
            // to the same parent row.
            this.Property(t => t.Kenmerk).HasColumnName("Kenmerk");
            this.Property(t => t.Land).HasColumnName("Land");
            this.Property(t => t.Omschrijving).HasColumnName("Omschrijving");

            // Relationships
            this.HasRequired(t => t.Kenmerk1)
                .WithMany(t => t.KenmerkOmschrijving)
                .HasForeignKey(d => d.Kenmerk);
            // The scalar Land property is the foreign key to the Taal entity, not to Land, so the
            // Land column stores a Taal ID. Both links are required, so a row cannot be saved
            // without them.
            this.HasRequired(t => t.Taal)
                .WithMany(t => t.KenmerkOmschrijving)
                .HasForeignKey(d => d.Land);

        }
    }
}
