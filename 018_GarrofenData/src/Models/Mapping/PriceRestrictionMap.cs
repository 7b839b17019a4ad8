/*
 * Maps PriceRestriction to table PriceRestriction and requires each restriction to belong to one
 * PriceDefinition through PriceDefinitionID, listed in its PriceRestrictions collection; other
 * columns follow conventions.
 */
using Garrofen.Models.Prices;
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class PriceRestrictionMap : EntityTypeConfiguration<PriceRestriction>
    {
        public PriceRestrictionMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Table & Column Mappings
            ToTable("PriceRestriction");

            // Relationships
            this.HasRequired(t => t.PriceDefinition)
                .WithMany(t => t.PriceRestrictions)
                .HasForeignKey(d => d.PriceDefinitionID);
        }
    }
}
