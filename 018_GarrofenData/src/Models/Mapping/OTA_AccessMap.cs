/*
 * Maps OTA_Access to the OTA_Access table keyed on ID; the class is internal to this assembly.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    internal class OTA_AccessMap : EntityTypeConfiguration<OTA_Access>
    {
        public OTA_AccessMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Table & Column Mappings
            ToTable("OTA_Access");
        }
    }
}
