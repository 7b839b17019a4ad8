/*
 * Maps Bijlage to its table keyed on ID, holding its content according to StorageType.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class BijlageMap : EntityTypeConfiguration<Bijlage>
    {
        public BijlageMap()
        {
            HasKey(t => t.ID);
            ToTable("Bijlage");
        }
    }
}
