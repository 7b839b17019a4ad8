/*
 * Maps Touroperator to its table and configures its price and stock children from this side.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class TouroperatorMap : EntityTypeConfiguration<Touroperator>
    {
        public TouroperatorMap()
        {
            HasKey(t => t.ID);
            ToTable("Touroperator");
            // Each TouroperatorPrijs and each TouroperatorVoorraad requires this Touroperator
            // through TouroperatorID, which is why their own maps set only key and table.
            HasMany(t => t.Prijzen)
                .WithRequired(t => t.Touroperator)
                .HasForeignKey(d => d.TouroperatorID);
            HasMany(t => t.Voorraad)
                .WithRequired(t => t.Touroperator)
                .HasForeignKey(d => d.TouroperatorID);
        }
    }
}
