/*
 * Configures how Entity Framework maps the ChannelCorrection entity, declaring only its ID
 * property as the primary key.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class ChannelCorrectionMap : EntityTypeConfiguration<ChannelCorrection>
    {
        public ChannelCorrectionMap()
        {
            // Primary Key
            this.HasKey(t => t.ID);
        }
    }
}
