/*
 * Configures ParkKenmerk with key ID and table name "Park", and requires each row to belong to one
 * Park, listed there as ParkKenmerk.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class ParkKenmerkMap : EntityTypeConfiguration<ParkKenmerk>
    {
        public ParkKenmerkMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Table & Column Mappings
            ToTable("Park");
            this.HasRequired(t => t.Park)
                .WithMany(t => t.ParkKenmerk)
                .HasForeignKey(d => d.Park);

        }
    }
}
