/*
 * Maps Betaling to table Betaling with a required Referentie of up to 255 characters, and links
 * each payment to exactly one Reservering through BetalingVanReservering.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class BetalingMap : EntityTypeConfiguration<Betaling>
    {
        public BetalingMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Properties
            this.Property(t => t.Referentie)
                .IsRequired()
                .HasMaxLength(255);

            // Table & Column Mappings
            this.ToTable("Betaling");
            this.Property(t => t.ID).HasColumnName("ID");
            this.Property(t => t.Datum).HasColumnName("Datum");
            this.Property(t => t.Bedrag).HasColumnName("Bedrag");
            this.Property(t => t.Via).HasColumnName("Via");
            this.Property(t => t.Referentie).HasColumnName("Referentie");
            // Only BetalingVanReservering is configured as a foreign key here;
            // BetaaldViaReservering and Journaalpost are mapped as plain columns, and this map
            // gives them no navigation or relationship.
            this.Property(t => t.BetalingVanReservering).HasColumnName("BetalingVanReservering");
            this.Property(t => t.BetaaldViaReservering).HasColumnName("BetaaldViaReservering");
            this.Property(t => t.Journaalpost).HasColumnName("Journaalpost");
            this.Property(t => t.DatumtijdLaatstGewijzigd).HasColumnName("DatumtijdLaatstGewijzigd");

            // Relationships
            this.HasRequired(t => t.Reservering)
                .WithMany(t => t.Betaling)
                .HasForeignKey(d => d.BetalingVanReservering);
        }
    }
}
