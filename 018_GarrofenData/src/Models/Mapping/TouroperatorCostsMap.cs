/*
 * Maps TouroperatorCosts to its table keyed on ID, under its Touroperator.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class TouroperatorCostsMap : EntityTypeConfiguration<TouroperatorCosts>
    {
        public TouroperatorCostsMap()
        {
            HasKey(t => t.ID);
            ToTable("TouroperatorCosts");
            // The cost row requires a Touroperator through TouroperatorId and appears in that
            // Touroperator's Costs.
            HasRequired(t => t.Touroperator)
                .WithMany(t => t.Costs)
                .HasForeignKey(d => d.TouroperatorId);
        }
    }
}
