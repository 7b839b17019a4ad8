/*
 * Maps Arrangement to its table keyed on ID, leaving one property out.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class ArrangementMap : EntityTypeConfiguration<Arrangement>
    {
        public ArrangementMap()
        {
            HasKey(t => t.ID);
            ToTable("Arrangement");
            // KortingspercentageBedrag exists only in memory and is never read or saved.
            Ignore(t => t.KortingspercentageBedrag);
        }
    }
}
