/*
 * Maps Park to the Park table keyed on ID, and requires every Park to belong to one Account
 * through AccountID, listed on Account as Park.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class ParkMap : EntityTypeConfiguration<Park>
    {
        public ParkMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Table & Column Mappings
            ToTable("Park");
            this.HasRequired(t => t.Account)
                .WithMany(t => t.Park)
                .HasForeignKey(d => d.AccountID);
        }
    }
}
