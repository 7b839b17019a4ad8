/*
 * Keys RateplanCosts on ID and requires each row to belong to one Rateplan through RatePlanID,
 * exposed there as the Costs collection.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class RateplanCostsMap : EntityTypeConfiguration<RateplanCosts>
    {
        public RateplanCostsMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            this.HasRequired(t => t.Rateplan)
                .WithMany(t => t.Costs)
                .HasForeignKey(d => d.RatePlanID);
        }

    }
}
