/*
 * Maps reservation lines to the ReserveringRegel table: ID is the key, the description is required
 * with at most 255 characters, and each property gets an explicit column. The map adds foreign
 * keys to a reservation, VAT rate, extra cost, accommodation, applied action and arrangement. A
 * line may also have a parent line through ParentID, with children in SubRegels. Deleting a parent
 * does not cascade to its sub-lines, so the database rejects that delete while any sub-line still
 * references the parent.
 */
using System.ComponentModel.DataAnnotations;
using System.Data.Entity.ModelConfiguration;
using Garrofen.Data.Models.Mapping;
using Garrofen.Models;

namespace Garrofen.Data.Models.Mapping
{
    public class ReserveringRegelMap : EntityTypeConfiguration<ReserveringRegel>
    {
        public ReserveringRegelMap()
        {
            // Primary Key
            this.HasKey(t => t.ID);

            // Properties
            this.Property(t => t.Omschrijving).IsRequired().HasMaxLength(255);

            // Table & Column Mappings
            this.ToTable("ReserveringRegel");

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
            // Accommodatie holds the nullable foreign key, and the navigation to the accommodation
            // is Accommodatie1.
            this.Property(t => t.Accommodatie).HasColumnName("Accommodatie");
            this.Property(t => t.Autoregel).HasColumnName("Autoregel");
            this.Property(t => t.Percentage).HasColumnName("Percentage");
            this.Property(t => t.Datum).HasColumnName("Datum");
            // ToegepasteActie is the nullable foreign key of the applied Actie.
            this.Property(t => t.ToegepasteActie).HasColumnName("ToegepasteActie");
            this.Property(t => t.KostenVanaf).HasColumnName("KostenVanaf");
            this.Property(t => t.KostenTotEnMet).HasColumnName("KostenTotEnMet");

            // Relationships
            this.HasOptional(t => t.Parent)
                .WithMany(t => t.SubRegels)
                .HasForeignKey(p => p.ParentID)
                .WillCascadeOnDelete(false);

            this.HasOptional(t => t.Accommodatie1)
                .WithMany(t => t.ReserveringRegel)
                .HasForeignKey(d => d.Accommodatie);
            
            this.HasOptional(t => t.Actie)
                .WithMany(t => t.ReserveringRegels)
                .HasForeignKey(d => d.ToegepasteActie);

            // ArrangementID and ParentID get no HasColumnName call, so their columns take EF's
            // default name, which is the property name.
            this.HasOptional(t => t.Arrangement)
                .WithMany(t => t.ReserveringRegels)
                .HasForeignKey(d => d.ArrangementID);

            this.HasRequired(t => t.BtwPercentage)
                .WithMany(t => t.ReserveringRegels)
                .HasForeignKey(d => d.Percentage);

            this.HasOptional(t => t.ExtraKosten1)
                .WithMany(t => t.ReserveringRegels)
                .HasForeignKey(d => d.Extrakosten);

            // As in the informational lines, the scalar Reservering is the key and Reservering1
            // the navigation; each line needs a reservation, and that reservation's
            // ReserveringRegel collection lists the line.
            this.HasRequired(t => t.Reservering1)
                .WithMany(t => t.ReserveringRegel)
                .HasForeignKey(d => d.Reservering);
        }
    }
}
