/*
 * Maps AccommodatieAfbeelding to the table of that name, keyed on ID.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class AccommodatieAfbeeldingMap : EntityTypeConfiguration<AccommodatieAfbeelding>
    {
        public AccommodatieAfbeeldingMap()
        {
            HasKey(t => t.ID);
            ToTable("AccommodatieAfbeelding");
            // Every row must name an existing Accommodatie. The Accommodatie column is the key,
            // and Accommodatie1 is its navigation.
            HasRequired(t => t.Accommodatie1)
                .WithMany(t => t.AccommodatieAfbeelding)
                .HasForeignKey(d => d.Accommodatie);
        }
    }
}
