/*
 * Maps AccommodatieBlokkering to its own table with ID as key, caps Reden at 255 characters, and
 * requires every row to belong to exactly one Accommodatie1.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class AccommodatieBlokkeringMap : EntityTypeConfiguration<AccommodatieBlokkering>
    {
        public AccommodatieBlokkeringMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Properties
            Property(t => t.Reden).HasMaxLength(255);

			// Table & Column Mappings
            ToTable("AccommodatieBlokkering");
            // Each column name here matches its property, and naming it explicitly keeps the
            // column fixed if the property is later renamed.
            Property(t => t.ID).HasColumnName("ID");
            Property(t => t.Accommodatie).HasColumnName("Accommodatie");
            Property(t => t.Reden).HasColumnName("Reden");
            Property(t => t.Vanaf).HasColumnName("Vanaf");
            Property(t => t.TotEnMet).HasColumnName("TotEnMet");


            // Accommodatie is the stored foreign key column, and Accommodatie1 is the navigation
            // property that loads the related row through it.
            HasRequired(t => t.Accommodatie1)
                .WithMany(t => t.AccommodatieBlokkering)
                .HasForeignKey(d => d.Accommodatie);

        }
    }
}
