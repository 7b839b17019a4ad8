/*
 * Maps ArrangementLand rows, each tied to an Arrangement and a Taal, to their table keyed on ID.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class ArrangementLandMap : EntityTypeConfiguration<ArrangementLand>
    {
        public ArrangementLandMap()
        {
            HasKey(t => t.ID);
            ToTable("ArrangementLand");
            // Both links are required, so neither the Arrangement column nor the Taal column can
            // stay empty.
            HasRequired(t => t.Arrangement1)
                .WithMany(t => t.ArrangementLand)
                .HasForeignKey(d => d.Arrangement);
            HasRequired(t => t.Taal1)
                .WithMany(t => t.ArrangementLands)
                .HasForeignKey(d => d.Taal);
        }
    }
}
