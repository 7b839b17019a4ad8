/*
 * Keys RateplanPrice on ID and requires each price to belong to one Rateplan through RatePlanID,
 * exposed there as the Prices collection.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class RateplanPriceMap : EntityTypeConfiguration<RateplanPrice>
    {
        public RateplanPriceMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Relationships
            this.HasRequired(t => t.Rateplan)
                .WithMany(t => t.Prices)
                .HasForeignKey(d => d.RatePlanID);

        }
    }
}
