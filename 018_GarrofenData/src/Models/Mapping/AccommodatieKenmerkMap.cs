/*
 * Maps AccommodatieKenmerk onto the AccommodatieKenmerk table as a link row that joins one
 * accommodation to one Kenmerk and holds a required Waarde for that pair.
 */
namespace Garrofen.Data.Models.Mapping
{
    using System.Data.Entity.ModelConfiguration;

    public class AccommodatieKenmerkMap : EntityTypeConfiguration<AccommodatieKenmerk>
    {
        public AccommodatieKenmerkMap()
        {
            this.HasKey(t => t.ID);

            // Waarde becomes NOT NULL in the schema, and a null value fails EF validation on save
            // before any SQL is sent.
            this.Property(t => t.Waarde)
                .IsRequired();

            this.ToTable("AccommodatieKenmerk");
            this.Property(t => t.ID).HasColumnName("ID");
            // The property name ends in ID but the column does not, so raw SQL must use
            // Accommodatie and Kenmerk as the column names.
            this.Property(t => t.AccommodatieID).HasColumnName("Accommodatie");
            this.Property(t => t.Waarde).HasColumnName("Waarde");
            this.Property(t => t.KenmerkID).HasColumnName("Kenmerk");

            this.HasRequired(t => t.Accommodatie)
                .WithMany(t => t.AccommodatieKenmerk)
                .HasForeignKey(d => d.AccommodatieID);
            this.HasRequired(t => t.Kenmerk)
                .WithMany(t => t.AccommodatieKenmerk)
                .HasForeignKey(d => d.KenmerkID);
        }
    }
}
