/*
 * Maps ExtraKostenLand to its table with a required Omschrijving of up to 255 characters. It has
 * two required foreign keys: ExtraKosten points to ExtraKosten1 and Land points to Taal.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class ExtraKostenLandMap : EntityTypeConfiguration<ExtraKostenLand>
    {
        public ExtraKostenLandMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Properties
            this.Property(t => t.Omschrijving)
                .IsRequired()
                .HasMaxLength(255);

            // Table & Column Mappings
            this.ToTable("ExtraKostenLand");
            this.Property(t => t.ID).HasColumnName("ID");
            this.Property(t => t.Land).HasColumnName("Land");
            this.Property(t => t.Omschrijving).HasColumnName("Omschrijving");
            this.Property(t => t.ExtraKosten).HasColumnName("ExtraKosten");

            // Relationships
            this.HasRequired(t => t.ExtraKosten1)
                .WithMany(t => t.ExtraKostenLand)
                .HasForeignKey(d => d.ExtraKosten);
            // Both relationships are required, so each row must carry a non-null key for each
            // parent, and each parent lists its rows in its ExtraKostenLand collection.
            this.HasRequired(t => t.Taal)
                .WithMany(t => t.ExtraKostenLand)
                .HasForeignKey(d => d.Land);

        }
    }
}
