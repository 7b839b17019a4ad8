/*
 * Maps TouroperatorPrijs to its table keyed on ID; TouroperatorMap sets its Touroperator link.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class TouroperatorPrijsMap : EntityTypeConfiguration<TouroperatorPrijs>
    {
        public TouroperatorPrijsMap()
        {
            HasKey(t => t.ID);
            ToTable("TouroperatorPrijs");
        }
    }
}
