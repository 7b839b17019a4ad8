/*
 * Sets ID as the key of UpdateChannels; table and column names follow conventions.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class UpdateChannelsMap : EntityTypeConfiguration<UpdateChannels>
    {
        public UpdateChannelsMap()
        {
            // Primary Key
            HasKey(t => t.ID);
			
        }
    }
}
