/*
 * Maps LandOmschrijving rows, each holding a required description of up to 255 characters and tied
 * to one Land and one Taal. Land and Taal each own a LandOmschrijving collection of these rows.
 */
using System.Data.Entity.ModelConfiguration;
using System.ComponentModel.DataAnnotations.Schema;
using ServiceStack.DataAnnotations;

namespace Garrofen.Data.Models.Mapping
{
    public class LandOmschrijvingMap : EntityTypeConfiguration<LandOmschrijving>
    {
        public LandOmschrijvingMap()
        {
            // Primary Key
            this.HasKey(t => t.ID);

            // Properties
            this.Property(t => t.Omschrijving)
                .IsRequired()
                .HasMaxLength(255);

            // Table & Column Mappings
            this.ToTable("LandOmschrijving");
            this.Property(t => t.ID).HasColumnName("ID");
            this.Property(t => t.Taal).HasColumnName("Taal");
            this.Property(t => t.Land).HasColumnName("Land");
            this.Property(t => t.Omschrijving).HasColumnName("Omschrijving");

            // Relationships
            this.HasRequired(t => t.Land1)
                .WithMany(t => t.LandOmschrijving)
                .HasForeignKey(d => d.Land);
            // Here the Taal column does point to the Taal entity, unlike KenmerkOmschrijving,
            // where the Land column holds the Taal key.
            this.HasRequired(t => t.Taal1)
                .WithMany(t => t.LandOmschrijving)
                .HasForeignKey(d => d.Taal);

        }
    }
}
