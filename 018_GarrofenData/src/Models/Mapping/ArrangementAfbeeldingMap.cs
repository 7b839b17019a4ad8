/*
 * Maps ArrangementAfbeelding to the table of that name, keyed on ID.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class ArrangementAfbeeldingMap : EntityTypeConfiguration<ArrangementAfbeelding>
    {
        public ArrangementAfbeeldingMap()
        {
            HasKey(t => t.ID);
            ToTable("ArrangementAfbeelding");
            // Every row must name an existing Arrangement. The Arrangement column is the key, and
            // Arrangement1 is its navigation.
            HasRequired(t => t.Arrangement1)
                .WithMany(t => t.ArrangementAfbeelding)
                .HasForeignKey(d => d.Arrangement);
        }
    }
}
