/*
 * Configures Rateplan: ID is the key, Naam is required and capped at 255 characters,
 * ChannelManagerCode is optional but capped at 50, and both Vanaf and TotenMet are required.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class RateplanMap : EntityTypeConfiguration<Rateplan>
    {
        public RateplanMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Properties
            Property(t => t.Naam).IsRequired().HasMaxLength(255);
            Property(t => t.ChannelManagerCode).HasMaxLength(50);
            Property(t => t.Vanaf).IsRequired();
            Property(t => t.TotenMet).IsRequired();
        }
    }
}
