/*
 * Configures the RateplanClosed entity: its key is ID, Datum and AccommodationId must be set, and
 * each row belongs to one Rateplan through RatePlanID, listed there as RateplanClosed.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class RateplanAllotmentMap : EntityTypeConfiguration<RateplanClosed>
    {
        public RateplanAllotmentMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Properties
            Property(t => t.Datum).IsRequired();
            Property(t => t.AccommodationId).IsRequired();

            this.HasRequired(t => t.Rateplan)
                .WithMany(t => t.RateplanClosed)
                .HasForeignKey(d => d.RatePlanID);
        }
    }
}
