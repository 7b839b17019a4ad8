/*
 * Tells Entity Framework how to store InformationalReservationLine rows in the
 * InformationalReservationLine table. ID is the key, the description is required with at most 255
 * characters, and each scalar property gets an explicit column. The map adds foreign keys to a VAT
 * rate, an optional extra-cost item and a reservation. It matches ReserveringRegelMap except that
 * it has no accommodation, applied-action, arrangement or parent-line links.
 */
using System.ComponentModel.DataAnnotations;
using System.Data.Entity.ModelConfiguration;
using Garrofen.Data.Models.Mapping;
using Garrofen.Models;

namespace Garrofen.Data.Models.Mapping
{
    public class InformationalReservationLineMap : EntityTypeConfiguration<InformationalReservationLine>
    {
        public InformationalReservationLineMap()
        {
            // Primary Key
            this.HasKey(t => t.ID);

            // Properties
            this.Property(t => t.Omschrijving).IsRequired().HasMaxLength(255);

            // Table & Column Mappings
            this.ToTable("InformationalReservationLine");

            // Each column name equals its property name, so these calls match EF's default naming
            // but keep the column names fixed if a property is renamed.
            this.Property(t => t.ID).HasColumnName("ID");
            this.Property(t => t.Extrakosten).HasColumnName("Extrakosten");
            this.Property(t => t.Omschrijving).HasColumnName("Omschrijving");
            this.Property(t => t.Aantal).HasColumnName("Aantal");
            this.Property(t => t.AantalNachten).HasColumnName("AantalNachten");
            this.Property(t => t.EenheidPrijs).HasColumnName("EenheidPrijs");
            this.Property(t => t.Korting).HasColumnName("Korting");
            this.Property(t => t.Btw).HasColumnName("Btw");
            this.Property(t => t.PrijsInclusief).HasColumnName("PrijsInclusief");
            this.Property(t => t.PrijsExclusief).HasColumnName("PrijsExclusief");
            this.Property(t => t.Reservering).HasColumnName("Reservering");
            this.Property(t => t.Regelnummer).HasColumnName("Regelnummer");
            this.Property(t => t.Autoregel).HasColumnName("Autoregel");
            // Percentage is the foreign key to BtwPercentage configured below, not a rate value.
            this.Property(t => t.Percentage).HasColumnName("Percentage");
            this.Property(t => t.Datum).HasColumnName("Datum");
            this.Property(t => t.KostenVanaf).HasColumnName("KostenVanaf");
            this.Property(t => t.KostenTotEnMet).HasColumnName("KostenTotEnMet");

            this.HasRequired(t => t.BtwPercentage)
                .WithMany(t => t.InformationalReservationLines)
                .HasForeignKey(d => d.Percentage);

            this.HasOptional(t => t.ExtraKosten1)
                .WithMany(t => t.InformationalReservationLines)
                .HasForeignKey(d => d.Extrakosten);

            // The scalar Reservering holds the foreign key and Reservering1 is the navigation, so
            // a line cannot be saved without an existing reservation.
            this.HasRequired(t => t.Reservering1)
                .WithMany(t => t.InformationalReservationLines)
                .HasForeignKey(d => d.Reservering);
        }
    }
}
