/*
 * Maps ArrangementAccommodaties as a link row joining one Arrangement1 and one Accommodatie1. Both
 * sides expose the rows through an ArrangementAccommodaties collection, which forms a many-to-many
 * association with its own ID.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class ArrangementAccommodatyMap : EntityTypeConfiguration<ArrangementAccommodaties>
    {
        public ArrangementAccommodatyMap()
        {
            // Primary Key
            HasKey(t => t.ID);

			// Table & Column Mappings
            ToTable("ArrangementAccommodaties");
            Property(t => t.ID).HasColumnName("ID");
            Property(t => t.Arrangement).HasColumnName("Arrangement");
            Property(t => t.Accommodatie).HasColumnName("Accommodatie");

            // Relationships
            HasRequired(t => t.Accommodatie1)
                .WithMany(t => t.ArrangementAccommodaties)
                .HasForeignKey(d => d.Accommodatie);
            // Arrangement holds the foreign key value and Arrangement1 is its navigation, the same
            // pattern used for Accommodatie above.
            HasRequired(t => t.Arrangement1)
                .WithMany(t => t.ArrangementAccommodaties)
                .HasForeignKey(d => d.Arrangement);

        }
    }
}
