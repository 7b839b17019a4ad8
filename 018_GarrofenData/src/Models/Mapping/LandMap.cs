/*
 * Maps the Land entity to the Land table, with a required Landcode of up to 50 characters and a
 * required Landnaam of up to 255.
 */
using System.Data.Entity.ModelConfiguration;
using System.ComponentModel.DataAnnotations.Schema;
using ServiceStack.DataAnnotations;

namespace Garrofen.Data.Models.Mapping
{
    public class LandMap : EntityTypeConfiguration<Land>
    {
        public LandMap()
        {
            // Primary Key
            this.HasKey(t => t.ID);

            // Properties
            this.Property(t => t.Landcode)
                .IsRequired()
                .HasMaxLength(50);

            // Landnaam gets the wider 255-character limit, and neither field accepts null.
            this.Property(t => t.Landnaam)
                .IsRequired()
                .HasMaxLength(255);

            // Table & Column Mappings
            this.ToTable("Land");
            // Relationships that point to Land are declared in the Klant and LandOmschrijving
            // maps, not here.
            this.Property(t => t.ID).HasColumnName("ID");
            this.Property(t => t.Landcode).HasColumnName("Landcode");
            this.Property(t => t.Landnaam).HasColumnName("Landnaam");
        }
    }
}
