/*
 * Keys Taak on ID and requires TaakDoelWaarde and Resultaat, each at most 255 characters. Every
 * Taak must belong to one TaakDefinitie through TaakDefinitieId, listed there as Taken.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class TaakMap : EntityTypeConfiguration<Taak>
    {
        public TaakMap()
        {
            HasKey(t => t.ID);
            Property(t => t.TaakDoelWaarde).IsRequired().HasMaxLength(255);
            Property(t => t.Resultaat).IsRequired().HasMaxLength(255);
            HasRequired(t => t.TaakDefinitie)
                .WithMany(t => t.Taken)
                .HasForeignKey(d => d.TaakDefinitieId);
        }
    }
}
