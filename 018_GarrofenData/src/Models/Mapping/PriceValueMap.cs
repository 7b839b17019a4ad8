/*
 * Maps price values and the prices computed per stay period: a PriceValue belongs to one
 * PriceDefinition, a PriceForStayPeriod joins one StayPeriod to one PriceValue, and
 * PriceForStayPeriodAddOn rows attach add-ons to a stay-period price.
 */
using Garrofen.Models.Prices;
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class PriceValueMap : EntityTypeConfiguration<PriceValue>
    {
        public PriceValueMap()
        {
            // Primary Key
            this.HasKey(t => t.ID);

            // Table & Column Mappings
            this.ToTable("PriceValue");

            // keys needed for db
            this.HasRequired(t => t.PriceDefinition)
           .WithMany(t => t.PriceValues)
           .HasForeignKey(d => d.PriceDefinitionID);
        }
    }

    /// <summary>
    /// Each row ties one StayPeriod to one PriceValue; both foreign keys are required, so both rows
    /// must exist before this one is saved.
    /// </summary>
    public class PriceForStayPeriodMap : EntityTypeConfiguration<PriceForStayPeriod>
    {
        public PriceForStayPeriodMap()
        {
            // Primary Key
            this.HasKey(t => t.ID);

            // Table & Column Mappings
            this.ToTable("PriceForStayPeriod");

            // keys needed for db
            this.HasRequired(t => t.StayPeriod)
           .WithMany(t => t.PriceForStayPeriods)
           .HasForeignKey(d => d.StayPeriodID);

            // The PriceValue side collection is named PriceForStayPeriod, in the singular, and EF
            // binds it by that exact name.
            this.HasRequired(t => t.PriceValue)
            .WithMany(t => t.PriceForStayPeriod)
           .HasForeignKey(d => d.PriceValueID);
        }
    }

    /// <summary>
    /// Links a stay-period price to a PriceAddOn, both required; the two collections on each parent
    /// are named PriceForPeriodAddOns.
    /// </summary>
    public class PriceForStayPeriodAddOnMap : EntityTypeConfiguration<PriceForStayPeriodAddOn>
    {
        public PriceForStayPeriodAddOnMap()
        {
            // Primary Key
            this.HasKey(t => t.ID);

            // Table & Column Mappings
            this.ToTable("PriceForStayPeriodAddOn");

            // keys needed for db
            this.HasRequired(t => t.PriceForStayPeriod)
           .WithMany(t => t.PriceForPeriodAddOns)
           .HasForeignKey(d => d.PriceForStayPeriodID);

            this.HasRequired(t => t.PriceAddOn)
            .WithMany(t => t.PriceForPeriodAddOns)
           .HasForeignKey(d => d.PriceAddOnID);
        }
    }
}
