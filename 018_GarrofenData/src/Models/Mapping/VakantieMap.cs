/*
 * Maps Vakantie to the Vakantie table keyed on ID, with no relationships configured.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class VakantieMap : EntityTypeConfiguration<Vakantie>
    {
        public VakantieMap()
        {
            HasKey(t => t.ID);
            ToTable("Vakantie");
        }
    }
}
