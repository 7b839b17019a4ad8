/*
 * Maps NuvoposReservering to the NuvoposReservering table keyed on ID, with no relationships
 * configured.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class NuvoposReserveringMap : EntityTypeConfiguration<NuvoposReservering>
    {
        public NuvoposReserveringMap()
        {
            HasKey(t => t.ID);
            ToTable("NuvoposReservering");
        }
    }
}
