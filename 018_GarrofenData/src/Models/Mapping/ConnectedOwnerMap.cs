/*
 * Maps ConnectedOwner to its table and requires each row to reference an Owner through OwnerID.
 * That Owner lists these rows in its ConnectedOwners collection, and the other columns follow
 * conventions.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class ConnectedOwnerMap : EntityTypeConfiguration<ConnectedOwner>
    {
        public ConnectedOwnerMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Table & Column Mappings
            this.ToTable("ConnectedOwner");

            // Relationships
            this.HasRequired(t => t.Owner)
                .WithMany(t => t.ConnectedOwners)
                .HasForeignKey(d => d.OwnerID);
        }
    }
}
