/*
 * Tells Entity Framework that KlantView rows are keyed by ID alone, with every other column mapped
 * by convention.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class KlantViewMap : EntityTypeConfiguration<Garrofen.Models.KlantView>
    {
        public KlantViewMap()
        {
            // Primary Key
            this.HasKey(t => t.ID);
        }
    }
}
