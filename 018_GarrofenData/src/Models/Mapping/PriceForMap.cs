/*
 * Maps PriceFor to table PriceFor and requires each row to belong to one PriceDefinition through
 * PriceDefinitionID, appearing in that definition's PriceFor collection.
 */
using Garrofen.Models.Prices;
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class PriceForMap : EntityTypeConfiguration<PriceFor>
    {
        public PriceForMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Table & Column Mappings
            ToTable("PriceFor");

            // Relationships
            this.HasRequired(t => t.PriceDefinition)
                .WithMany(t => t.PriceFor)
                .HasForeignKey(d => d.PriceDefinitionID);
        }
    }
}
