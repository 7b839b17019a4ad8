/*
 * Maps OTA_Access_ResStatus to the OTA_Access_ResStatus table keyed on ID, and leaves the other
 * columns to conventions.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class OTA_Access_ResStatusMap : EntityTypeConfiguration<OTA_Access_ResStatus>
    {
        public OTA_Access_ResStatusMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Table & Column Mappings
            ToTable("OTA_Access_ResStatus");
        }
    }
}
