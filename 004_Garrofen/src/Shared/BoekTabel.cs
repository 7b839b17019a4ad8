/*
 * Holds one priced stretch of a stay: start and end date, number of nights, price, and optional
 * surcharges per number of guests. It also defines a small record that pairs an ID with a decimal
 * amount. Each table carries lists of these records and of PriceAction/decimal pairs. Hashing,
 * equality and Clone let tables be compared and copied when Range and BoekTabelList group them.
 */
using System;
using System.Collections.Generic;

namespace Garrofen.Shared
{
    public class BookingPriceAction
    {
        public int ID { get; set; }

        public decimal ToegepasteKorting { get; set; }
    }

    /// <summary>
    /// Both the debugger display and ToString show Datum to EindDatum and Prijs, using the current
    /// culture's short-date and currency formats.
    /// </summary>
    [System.Diagnostics.DebuggerDisplay("{Accommodatie} :{Datum.ToShortDateString()} - {EindDatum.ToShortDateString()}, {Prijs}")]
    public class BoekTabel : ICloneable
    {
        public BoekTabel()
        {
        }

        public List<BookingPriceAction> UsedBookingPriceActions { get; set; }

        public List<BookingPriceAction> UsedBookingPriceDiscounts { get; set; }

        public int ID { get; set; }

        public int MinimumAantalNachten { get; set; }

        public int? MaxAantalNachten { get; set; }

        public int? Accommodatie { get; set; }

        public int? ArrangementID { get; set; }

        public DateTime Datum { get; set; }

        public bool IsPrijsPerPersoon { get; set; }

        public decimal Discount { get; set; }
        public decimal JuisteTarief { get; set; }

        public decimal Prijs { get; set; }

        public decimal? SingleStay { get; set; }

        public decimal? TripleStay { get; set; }

        public decimal? QuadStay { get; set; }

        public decimal? ExtraPerson { get; set; }

        public decimal? ExtraChild { get; set; }

        public decimal? ExtraBaby { get; set; }

        public decimal? ExtraSenior { get; set; }

        public int? ReserveringsGroep { get; set; }

        public DateTime EindDatum { get; set; }

        public int AantalNachten { get; set; }

        public int? PrijsId { get; set; }

        public int? ParkId { get; set; }

        public bool IsPrijsPerUur { get; set; }

        public bool IsAankomstDag { get; set; }

        public bool? IsVertekDag { get; set; }

        public bool NoDiscount { get; set; }
        /// <summary>
        /// Joins the two short dates with no separator between them, then adds a dot and the
        /// minimum nights, so a row with MinimumAantalNachten 7 ends in ".7"; the exact text
        /// depends on the culture's date format.
        /// </summary>
        public string Periode { get => Datum.ToShortDateString() + EindDatum.ToShortDateString() + "." + MinimumAantalNachten.ToString(); }

        public Rateplan UsedRateplan { get; internal set; }

        public decimal SurChargeAmount { get; set; }

        /// <summary>
        /// Starts as an empty list, so callers can add to it without a null check; the setter is
        /// internal.
        /// </summary>
        public List<Tuple<PriceAction, decimal>> UsedDiscounts { get; internal set; } = new List<Tuple<PriceAction, decimal>>();

        public override string ToString()
        {
            return string.Format("{0:d} - {1:d}, {2:c}", Datum, EindDatum, Prijs);
        }

        public override int GetHashCode()
        {
            // Only Datum, Prijs and AantalNachten feed the hash, so tables that differ only in
            // Accommodatie, EindDatum or other fields hash alike.
            int hash = 17;
            hash = hash * 23 + Datum.GetHashCode();
            hash = hash * 23 + Prijs.GetHashCode();
            hash = hash * 23 + AantalNachten.GetHashCode();
            return hash;
        }

        public override bool Equals(object obj)
        {
            if (obj == null)
            {
                return false;
            }

            // Equality compares the two objects' hash codes only, so it follows the three fields
            // used in GetHashCode.
            return GetHashCode() == obj.GetHashCode();
        }

        public object Clone()
        {
            // List properties are assigned by reference, so the copy shares
            // UsedBookingPriceActions and UsedBookingPriceDiscounts with the source. Discount,
            // JuisteTarief, IsPrijsPerPersoon, IsPrijsPerUur, SurChargeAmount and UsedRateplan
            // keep their defaults in the copy, and UsedDiscounts starts empty.
            return new BoekTabel()
            {
                Accommodatie = this.Accommodatie,
                ArrangementID = this.ArrangementID,
                Datum = this.Datum,
                Prijs = this.Prijs,
                PrijsId = this.PrijsId,
                EindDatum = this.EindDatum,
                ID = this.ID,
                AantalNachten = this.AantalNachten,
                MinimumAantalNachten = this.MinimumAantalNachten,
                MaxAantalNachten = this.MaxAantalNachten,
                IsAankomstDag = this.IsAankomstDag,
                IsVertekDag = this.IsVertekDag,
                NoDiscount = this.NoDiscount,
                SingleStay = this.SingleStay,
                TripleStay = this.TripleStay,
                ParkId = this.ParkId,
                QuadStay = this.QuadStay,
                ExtraBaby = this.ExtraBaby,
                ExtraChild = this.ExtraChild,
                ExtraPerson = this.ExtraPerson,
                ExtraSenior = this.ExtraSenior,
                ReserveringsGroep = this.ReserveringsGroep,
                UsedBookingPriceActions = this.UsedBookingPriceActions,
                UsedBookingPriceDiscounts = this.UsedBookingPriceDiscounts
            };
        }
    }
}
