/*
 * Keys RateplanAccommodation on ID and requires each row to belong to one Rateplan through
 * RateplanID, which the Rateplan exposes as its RateplanAccommodation collection.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class RateplanAccommodationMap : EntityTypeConfiguration<RateplanAccommodation>
    {
        public RateplanAccommodationMap()
        {
            // Primary Key
            HasKey(t => t.ID);


            // Relationships
            this.HasRequired(t => t.Rateplan)
                .WithMany(t => t.RateplanAccommodation)
                .HasForeignKey(d => d.RateplanID);

        }
    }
}
