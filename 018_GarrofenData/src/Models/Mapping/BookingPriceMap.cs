/*
 * Maps BookingPrice to table BookingPrice with ID as key, leaving column names and relationships
 * to Code First conventions.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class BookingPriceMap : EntityTypeConfiguration<BookingPrice>
    {
        public BookingPriceMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Table & Column Mappings
            this.ToTable("BookingPrice");
        }
    }
}
