/*
 * Maps StayPeriod to the StayPeriod table with ID as its key; PriceForStayPeriodMap declares its
 * relation to prices.
 */
using Garrofen.Models.Prices;
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class StayPeriodMap : EntityTypeConfiguration<StayPeriod>
    {
        public StayPeriodMap()
        {
            // Primary Key
            this.HasKey(t => t.ID);

            // Table & Column Mappings
            this.ToTable("StayPeriod");
        }
    }
}
