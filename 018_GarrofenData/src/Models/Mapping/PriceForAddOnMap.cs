/*
 * Maps PriceForAddOn as its own entity with an ID key. Each row joins one PriceFor through
 * PriceForID to one PriceAddOn through PriceAddOnID, and both parents list the rows in
 * PriceForAddOns.
 */
using Garrofen.Models.Prices;
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class PriceForAddOnMap : EntityTypeConfiguration<PriceForAddOn>
    {
        public PriceForAddOnMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Table & Column Mappings
            ToTable("PriceForAddOn");

            // Relationships
            this.HasRequired(t => t.PriceFor)
                .WithMany(t => t.PriceForAddOns)
                .HasForeignKey(d => d.PriceForID);

            // Because the key is ID rather than the pair of foreign keys, each link between a
            // PriceFor and a PriceAddOn is a separate row.
            this.HasRequired(t => t.PriceAddOn)
                .WithMany(t => t.PriceForAddOns)
                .HasForeignKey(d => d.PriceAddOnID);
        }
    }
}
