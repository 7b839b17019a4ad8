/*
 * Models one line of a booking: description, quantity, nights, unit price, discount, VAT and
 * prices including and excluding VAT, plus links to the booking, accommodation, extra cost, action
 * and arrangement. Lines form a tree through ParentID, Parent and SubRegels. The unit price is
 * rounded to cents on every assignment, and Clone copies a line so it can be saved as a new row.
 */
using Garrofen.Data.Interfaces;
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations.Schema;
using System.Diagnostics;
using System.Runtime.Serialization;

namespace Garrofen.Data.Models
{
    /// <summary>
    /// The debugger shows description, accommodation number, extra-cost number and price including
    /// VAT for each line.
    /// </summary>
    [DebuggerDisplay("{Omschrijving} | Acc={Accommodatie}, Cost={Extrakosten} | {PrijsInclusief}")]
    public class ReserveringRegel : IBusinessEntity
    {
        /// <summary>
        /// PrijsStatus and its field live in memory only and are not stored.
        /// </summary>
        [NotMapped]
        private Status varPrijsStatus;
        private decimal? _eenheidPrijs;

        [NotMapped]
        public Status PrijsStatus
        {
            get
            {
                return varPrijsStatus;
            }
            set { varPrijsStatus = value; }
        }
        [NotMapped]
        public object Tag { get; set; }
        [NotMapped]
        public List<Rateplan> PossibleRateplans { get; set; }

        public ReserveringRegel()
        {
            // Empty sub-line and action lists let a new line take children without null checks.
            SubRegels = new List<ReserveringRegel>();
            Acties = new List<ReserveringRegelActie>();
        }

        /// <summary>
        /// MemberwiseClone makes a shallow copy, so SubRegels, Acties and every navigation property
        /// are the same objects as in the source line, and changing the clone's lists changes the
        /// original's. ID is reset to 0 so the copy is saved as a new line instead of updating the
        /// source.
        /// </summary>
        public ReserveringRegel Clone()
        {
            var clone = (ReserveringRegel)this.MemberwiseClone(); clone.ID = 0; return clone;
        }
        public Int32 ID { get; set; }
        public Int32? VerwerktInEindafrekening { get; set; }
        public Int32? Extrakosten { get; set; }
        public String Omschrijving { get; set; }
        public Decimal? Aantal { get; set; }
        public Decimal? AantalNachten { get; set; }
        public Decimal? EenheidPrijs
        {
            get
            {
                return _eenheidPrijs;
            }
            set
            {
                // Null stays null; any other value is rounded to two decimals with Decimal.Round's
                // default banker's rounding, so 1.005 becomes 1.00, 1.015 becomes 1.02 and 12.3456
                // becomes 12.35.
                if (value == null) _eenheidPrijs = value;
                else _eenheidPrijs = Decimal.Round(value.Value, 2);
            }
        }
        public Decimal? Korting { get; set; }
        public Decimal Btw { get; set; }
        public Decimal PrijsInclusief { get; set; }
        public Decimal PrijsExclusief { get; set; }
        public Int32 Reservering { get; set; }
        public Int32 Regelnummer { get; set; }
        public Int32? ParentID { get; set; }
        public Int32? Accommodatie { get; set; }
        public Boolean Autoregel { get; set; }
        public Int32? ArrangementID { get; set; }
        public Int32? ArrangementAccommodatieID { get; set; }
        public Boolean Lock { get; set; }
        public String Calculation { get; set; }
        public Int32 Percentage { get; set; }
        public DateTime? Datum { get; set; }
        public Int32? ToegepasteActie { get; set; }
        public Int32? ToegepasteRateplan { get; set; }
        public DateTime? KostenVanaf { get; set; }
        public DateTime? KostenTotEnMet { get; set; }
        public bool HideOnPrint { get; set; }
        [IgnoreDataMember]
        public virtual Accommodatie Accommodatie1 { get; set; }
        [IgnoreDataMember]
        public virtual Actie Actie { get; set; }
        [IgnoreDataMember]
        public virtual Arrangement Arrangement { get; set; }
        [IgnoreDataMember]
        public virtual BtwPercentage BtwPercentage { get; set; }
        [IgnoreDataMember]
        public virtual ExtraKosten ExtraKosten1 { get; set; }
        [IgnoreDataMember]
        public virtual Reservering Reservering1 { get; set; }
        public virtual List<ReserveringRegelActie> Acties { get; set; }
        public virtual List<ReserveringRegel> SubRegels { get; set; }
        public virtual ReserveringRegel Parent { get; set; }
        public RegelSoort RegelSoort { get; set; }

        /// <summary>True for a cost line that an arrangement added (RegelSoort.ExtraKostenArrangement).</summary>
        [NotMapped]
        public bool IsArrangementOptie => RegelSoort == RegelSoort.ExtraKostenArrangement;
        // The package the online check found best for the line (apart from the chosen ArrangementID), its
        // cost and tax, and the babies in the line's unit (032 ArrangementHelper).
        public int? ArrangementIDID { get; set; }
        public decimal ArrangementKosten { get; set; }
        public decimal ArrangementTax { get; set; }
        public int Aantalbabies { get; set; }
    }
}
