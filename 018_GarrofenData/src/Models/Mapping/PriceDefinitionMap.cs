/*
 * Maps the core price model to its tables: a PriceLayer owns many PriceDefinitions, each
 * definition owns many PricePeriods, and PriceDefinitionAddOn rows link definitions to
 * PriceAddOns. Each class sets a primary key on ID and an explicit table name, and relations are
 * declared from the child side with a required parent, so child rows cannot exist without their
 * parent.
 */
using Garrofen.Models.Prices;
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    /// <summary>
    /// A definition must belong to one PriceLayer through PriceLayerID, and the layer lists its
    /// definitions in PriceDefinition.
    /// </summary>
    public class PriceDefinitionMap : EntityTypeConfiguration<PriceDefinition>
    {
        public PriceDefinitionMap()
        {
            // Primary Key
            this.HasKey(t => t.ID);

            // Table & Column Mappings
            this.ToTable("PriceDefinition");

            // keys needed for db
            this.HasRequired(t => t.PriceLayer)
           .WithMany(t => t.PriceDefinition)
           .HasForeignKey(d => d.PriceLayerID);
        }
    }

    /// <summary>
    /// PriceLayer declares no relations itself; its link to definitions is set up in
    /// PriceDefinitionMap.
    /// </summary>
    public class PriceLayerMap : EntityTypeConfiguration<PriceLayer>
    {
        public PriceLayerMap()
        {
            // Primary Key
            this.HasKey(t => t.ID);

            // Table & Column Mappings
            this.ToTable("PriceLayer");
        }
    }

    /// <summary>
    /// Each period needs a parent definition through PriceDefinitionID, reached from the definition
    /// via PricePeriods.
    /// </summary>
    public class PricePeriodMap : EntityTypeConfiguration<PricePeriod>
    {
        public PricePeriodMap()
        {
            // Primary Key
            this.HasKey(t => t.ID);

            // Table & Column Mappings
            this.ToTable("PricePeriod");

            // keys needed for db
            this.HasRequired(t => t.PriceDefinition)
           .WithMany(t => t.PricePeriods)
           .HasForeignKey(d => d.PriceDefinitionID);
        }
    }

    /// <summary>
    /// PriceAddOn is configured only by key and table; its links to definitions and stay-period
    /// prices are declared in the link-table mappings.
    /// </summary>
    public class PriceAddOnMap : EntityTypeConfiguration<PriceAddOn>
    {
        public PriceAddOnMap()
        {
            // Primary Key
            this.HasKey(t => t.ID);

            // Table & Column Mappings
            this.ToTable("PriceAddOn");
        }
    }

    /// <summary>
    /// A link row between one PriceDefinition and one PriceAddOn, with both sides required.
    /// </summary>
    public class PriceDefinitionAddOnMap : EntityTypeConfiguration<PriceDefinitionAddOn>
    {
        public PriceDefinitionAddOnMap()
        {
            // Primary Key
            this.HasKey(t => t.ID);

            // Table & Column Mappings
            this.ToTable("PriceDefinitionAddOn");

            // keys needed for db
            this.HasRequired(t => t.PriceDefinition)
          .WithMany(t => t.PriceDefinitionAddOns)
          .HasForeignKey(d => d.PriceDefinitionID);

            this.HasRequired(t => t.PriceAddOn)
          .WithMany(t => t.PriceDefinitionAddOns)
          .HasForeignKey(d => d.PriceDefinitionID);
        }
    }
}
