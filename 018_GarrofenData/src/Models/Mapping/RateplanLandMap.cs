/*
 * Keys RateplanLand on ID and requires each row to belong to one Rateplan through RateplanID,
 * exposed there as RateplanLand.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class RateplanLandMap : EntityTypeConfiguration<RateplanLand>
    {
        public RateplanLandMap()
        {
            // Primary Key
            HasKey(t => t.ID);


            this.HasRequired(t => t.Rateplan)
                .WithMany(t => t.RateplanLand)
                .HasForeignKey(d => d.RateplanID);
        }
    }
}
