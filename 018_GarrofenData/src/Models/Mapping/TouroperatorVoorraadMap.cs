/*
 * Maps TouroperatorVoorraad to its table keyed on ID; TouroperatorMap sets its Touroperator link.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class TouroperatorVoorraadMap : EntityTypeConfiguration<TouroperatorVoorraad>
    {
        public TouroperatorVoorraadMap()
        {
            HasKey(t => t.ID);
            ToTable("TouroperatorVoorraad");
        }
    }
}
