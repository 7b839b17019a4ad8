/*
 * Maps the Reservering entity onto the Reservering table for Entity Framework. ID is the key, the
 * text columns get required and length limits, and a row-version column provides optimistic
 * concurrency. Every property is given an explicit column name. The map also links a reservation
 * to its customer, optional invoice customer, optional tour operator and optional number records.
 * Other maps in this folder point at Reservering with their own required foreign keys, which fill
 * the PaymentStatusses, ReserveringRegel and InformationalReservationLines collections.
 */
using System.ComponentModel.DataAnnotations;
using System.Data.Entity.ModelConfiguration;
using Garrofen.Data.Models.Mapping;
using Garrofen.Models;

namespace Garrofen.Data.Models.Mapping
{
    public class ReserveringMap : EntityTypeConfiguration<Reservering>
    {
        public ReserveringMap()
        {
			// Primary Key
			this.HasKey(t => t.ID);

			// Properties
            this.Property(t => t.Memo).IsRequired();

            // EF validation checks these length limits on save by default, and they size the
            // columns when EF creates the schema; a 256-character Tag would be rejected.
            this.Property(t => t.Tag).HasMaxLength(255);

            this.Property(t => t.GevondenVia).HasMaxLength(255);

            this.Property(t => t.EigenKenmerk).HasMaxLength(50);

            this.Property(t => t.OnlineBetalenID).HasMaxLength(50);

            this.Property(t => t.Vrijveld1).HasMaxLength(255);

            this.Property(t => t.Vrijveld2).HasMaxLength(255);

            this.Property(t => t.Vrijveld3).HasMaxLength(255);
            
            this.Property(t => t.Vrijveld4).HasMaxLength(255);
            
            this.Property(t => t.Vrijveld5).HasMaxLength(255);

            this.Property(t => t.Bron).HasMaxLength(50);

            this.Property(t => t.ExternReserveringnummer).HasMaxLength(50);

            // Maps to a rowversion column. The database sets these 8 bytes on every insert and
            // update, and EF adds the loaded value to the WHERE clause of updates and deletes. If
            // another writer changed the row after it was loaded, SaveChanges throws a concurrency
            // exception instead of overwriting the row.
            this.Property(t => t.TimeStamp).IsRequired().IsFixedLength().HasMaxLength(8).IsRowVersion();

			// Table & Column Mappings
			this.ToTable("Reservering");

			// Most column names repeat the property name; the two customer keys below are
			// exceptions because their columns drop the ID suffix.
			this.Property(t => t.ID).HasColumnName("ID");
			// KlantID is stored in column Klant, which is the required customer foreign key
			// configured under Relationships.
			this.Property(t => t.KlantID).HasColumnName("Klant");
			this.Property(t => t.Volwassen).HasColumnName("Volwassen");
			this.Property(t => t.Aankomstdatum).HasColumnName("Aankomstdatum");
			this.Property(t => t.Vertrekdatum).HasColumnName("Vertrekdatum");
			this.Property(t => t.Reserveringnummer).HasColumnName("Reserveringnummer");
			this.Property(t => t.Factuurnummer).HasColumnName("Factuurnummer");
			this.Property(t => t.Vervaldatum).HasColumnName("Vervaldatum");
			this.Property(t => t.Datum).HasColumnName("Datum");
			this.Property(t => t.Memo).HasColumnName("Memo");
			this.Property(t => t.Status).HasColumnName("Status");
			// The column name differs from the property only in the capital T of Tijd.
			this.Property(t => t.DatumtijdLaatstGewijzigd).HasColumnName("DatumTijdLaatstGewijzigd");
			this.Property(t => t.JournaalpostId).HasColumnName("JournaalpostId");
			this.Property(t => t.Bevestigingdatum).HasColumnName("Bevestigingdatum");
			this.Property(t => t.Factuurdatum).HasColumnName("Factuurdatum");
			this.Property(t => t.Annuleringdatum).HasColumnName("Annuleringdatum");
			this.Property(t => t.TotaalInclusiefBtw).HasColumnName("TotaalInclusiefBtw");
			this.Property(t => t.TotaalExclusiefBtw).HasColumnName("TotaalExclusiefBtw");
			this.Property(t => t.TotaalBtwLaag).HasColumnName("TotaalBtwLaag");
			this.Property(t => t.TotaalBtwHoog).HasColumnName("TotaalBtwHoog");
			this.Property(t => t.TotaalbtwOverig).HasColumnName("TotaalbtwOverig");
            this.Property(t => t.TotaalBtwNul).HasColumnName("TotaalBtwNul");
			this.Property(t => t.Aanbetalingsdatum).HasColumnName("Aanbetalingsdatum");
			this.Property(t => t.Betaaldatum).HasColumnName("Betaaldatum");
			this.Property(t => t.GUID).HasColumnName("GUID");
			this.Property(t => t.Tag).HasColumnName("Tag");
			this.Property(t => t.BronReserveringID).HasColumnName("BronReserveringID");
			this.Property(t => t.Geblokkeerd).HasColumnName("Geblokkeerd");
			this.Property(t => t.BronAccommodatieID).HasColumnName("BronAccommodatieID");
			this.Property(t => t.ProvisiePercentage).HasColumnName("ProvisiePercentage");
			this.Property(t => t.ProvisieBedrag).HasColumnName("ProvisieBedrag");
			this.Property(t => t.VerwerktInEindafrekening).HasColumnName("VerwerktInEindafrekening");
			this.Property(t => t.Betaald).HasColumnName("Betaald");
			this.Property(t => t.OpenstaandInclusiefSubReserveringen).HasColumnName("OpenstaandInclusiefSubReserveringen");
			this.Property(t => t.GevondenVia).HasColumnName("GevondenVia");
			this.Property(t => t.EigenKenmerk).HasColumnName("EigenKenmerk");
			this.Property(t => t.Vlag).HasColumnName("Vlag");
			this.Property(t => t.Kleur).HasColumnName("Kleur");
			this.Property(t => t.IsDeleted).HasColumnName("IsDeleted");
			this.Property(t => t.ProvisieIsBerekendExclusief).HasColumnName("ProvisieIsBerekendExclusief");
			this.Property(t => t.OnlineBetalenID).HasColumnName("OnlineBetalenID");
			this.Property(t => t.OnlineBetalenBedrag).HasColumnName("OnlineBetalenBedrag");
			this.Property(t => t.OnlineBetaaldType).HasColumnName("OnlineBetaaldType");
			this.Property(t => t.Aanbetalingbedrag).HasColumnName("Aanbetalingbedrag");
            this.Property(t => t.PayOnArrival).HasColumnName("PayOnArrival");
			this.Property(t => t.Ingechecked).HasColumnName("Ingechecked");
			this.Property(t => t.FactuurNaar).HasColumnName("FactuurNaar");
			// FactuurKlantID is stored in column FactuurKlant, which is the optional foreign key
			// of the invoice customer.
			this.Property(t => t.FactuurKlantID).HasColumnName("FactuurKlant");
            this.Property(t => t.Baby).HasColumnName("Baby");
            this.Property(t => t.Kind).HasColumnName("Kind");
			this.Property(t => t.Vrijveld1).HasColumnName("Vrijveld1");
			this.Property(t => t.Vrijveld2).HasColumnName("Vrijveld2");
			this.Property(t => t.Vrijveld3).HasColumnName("Vrijveld3");
			this.Property(t => t.Vrijveld4).HasColumnName("Vrijveld4");
			this.Property(t => t.Vrijveld5).HasColumnName("Vrijveld5");
			this.Property(t => t.Bron).HasColumnName("Bron");
			this.Property(t => t.ExternReserveringnummer).HasColumnName("ExternReserveringnummer");
			this.Property(t => t.OnlineCheckinId).HasColumnName("OnlineCheckinId");
			this.Property(t => t.MemoIntern).HasColumnName("MemoIntern");
			this.Property(t => t.TouroperatorID).HasColumnName("TouroperatorID");
			this.Property(t => t.TouroperatorProvisieBedrag).HasColumnName("TouroperatorProvisieBedrag");
			this.Property(t => t.TouroperatorProvisiePercentage).HasColumnName("TouroperatorProvisiePercentage");
			this.Property(t => t.VerzamelFactuurID).HasColumnName("VerzamelFactuurID");
			this.Property(t => t.ReserveringNummerId).HasColumnName("ReserveringNummerId");
			this.Property(t => t.FactuurNummerId).HasColumnName("FactuurNummerId");

			// Relationships
			this.HasOptional(t => t.ReserveringNummerRecord)
				.WithMany(t => t.Reserveringen)
				.HasForeignKey(t => t.ReserveringNummerId);
			// Like ReserveringNummerId above, FactuurNummerId is nullable, so a reservation may
			// have no invoice-number record. These records are separate from the Reserveringnummer
			// and Factuurnummer columns mapped above.
			this.HasOptional(t => t.FactuurNummerRecord)
				.WithMany(t => t.Reserveringen)
				.HasForeignKey(t => t.FactuurNummerId);
			// A reservation must have a customer in KlantID, while FactuurKlantID below may be
			// null when no separate invoice customer is linked.
			this.HasRequired(t => t.Klant)
				.WithMany(t => t.Reservering)
				.HasForeignKey(d => d.KlantID);
			this.HasOptional(t => t.FactuurKlant)
				.WithMany(t => t.Reservering1)
				.HasForeignKey(d => d.FactuurKlantID);
			// Optional relationship: TouroperatorID may be null for reservations without a tour
			// operator.
			this.HasOptional(t => t.Touroperator)
				.WithMany(t => t.Reservering)
				.HasForeignKey(d => d.TouroperatorID);
		}
    }
}
