/*
 * Keys TaakDefinitie on ID and requires Naam, at most 50 characters, and TaakDoelWaarde, at most
 * 255 characters.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class TaakDefinitieMap : EntityTypeConfiguration<TaakDefinitie>
    {
        public TaakDefinitieMap()
        {
            HasKey(t => t.ID);
            Property(t => t.Naam).IsRequired().HasMaxLength(50);
            Property(t => t.TaakDoelWaarde).IsRequired().HasMaxLength(255);
        }
    }
}
