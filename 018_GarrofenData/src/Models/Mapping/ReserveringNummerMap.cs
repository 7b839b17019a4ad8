/*
 * Maps the Garrofen.Models ReserveringNummer type to table ReserveringNummer keyed on ID.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class ReserveringNummerMap : EntityTypeConfiguration<Garrofen.Models.ReserveringNummer>
    {
        public ReserveringNummerMap()
        {
            HasKey(t => t.ID);
            ToTable("ReserveringNummer");
        }
    }
}
