/*
 * Maps Betaalwijze to the Betaalwijze table keyed on ID, with no relationships configured.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class BetaalwijzeMap : EntityTypeConfiguration<Betaalwijze>
    {
        public BetaalwijzeMap()
        {
            HasKey(t => t.ID);
            ToTable("Betaalwijze");
        }
    }
}
