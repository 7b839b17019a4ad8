/*
 * Maps SleepPlace to its table keyed on ID, under its Accommodatie.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class SleepPlaceMap : EntityTypeConfiguration<SleepPlace>
    {
        public SleepPlaceMap()
        {
            HasKey(t => t.ID);
            ToTable("SleepPlace");
            // A SleepPlace without a valid AccommodatieID cannot be saved, and
            // Accommodatie.SleepPlaces lists the ones it has.
            HasRequired(t => t.Accommodatie)
                .WithMany(t => t.SleepPlaces)
                .HasForeignKey(d => d.AccommodatieID);
        }
    }
}
