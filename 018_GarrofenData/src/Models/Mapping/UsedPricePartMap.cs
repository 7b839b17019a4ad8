/*
 * Configures UsedPricePart with ID as key and a required link to one Reservering through
 * ReserveringID; it sets no table name, so the table name comes from the model's conventions.
 */
using Garrofen.Models;
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class UsedPricePartMap : EntityTypeConfiguration<UsedPricePart>
    {
        public UsedPricePartMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Relationships
            this.HasRequired(t => t.Reservering)
                .WithMany(t => t.UsedPricePart)
                .HasForeignKey(d => d.ReserveringID);
        }
    }
}
