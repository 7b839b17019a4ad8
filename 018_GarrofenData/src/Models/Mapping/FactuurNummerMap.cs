/*
 * Maps the Garrofen.Models FactuurNummer type, not a Data model, to table FactuurNummer.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class FactuurNummerMap : EntityTypeConfiguration<Garrofen.Models.FactuurNummer>
    {
        public FactuurNummerMap()
        {
            HasKey(t => t.ID);
            ToTable("FactuurNummer");
        }
    }
}
