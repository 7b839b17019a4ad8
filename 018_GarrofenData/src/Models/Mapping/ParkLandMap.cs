/*
 * Configures ParkLand with key ID and table name "Park", and requires each row to belong to one
 * Park, listed there as ParkLand.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class ParkLandMap : EntityTypeConfiguration<ParkLand>
    {
        public ParkLandMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Table & Column Mappings
            ToTable("Park");
            this.HasRequired(t => t.Park)
                .WithMany(t => t.ParkLand)
                .HasForeignKey(d => d.Park);

        }
    }
}
