/*
 * Configures ParkAfbeelding with key ID and table name "Park", and requires each row to belong to
 * one Park, listed there as ParkAfbeelding.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class ParkAfbeeldingMap : EntityTypeConfiguration<ParkAfbeelding>
    {
        public ParkAfbeeldingMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Table & Column Mappings
            ToTable("Park");
            this.HasRequired(t => t.Park)
                .WithMany(t => t.ParkAfbeelding)
                .HasForeignKey(d => d.Park);

        }
    }
}
