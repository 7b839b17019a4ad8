/*
 * Describes a package: booking and arrival windows, price and price type, night limits, room-size
 * amounts and extra-person rates, plus its linked accommodations, images, extra costs, texts and
 * reservation lines. Its date check passes only when the given date lies in the arrival window and
 * today lies in the booking window. The check compares calendar days only and includes both ends
 * of each window. For example, with arrivals allowed over a month and booking open until
 * mid-month, the last arrival day at 23:00 passes on a booking day inside that window but fails
 * from the day after booking closes.
 */
using Garrofen.Data.Interfaces;
using System;
using System.Collections.Generic;

namespace Garrofen.Data.Models
{
    public class Arrangement : IBusinessEntity, IDatumtijdLaatstGewijzigd, IIsDeleted
    {
        /// <summary>
        /// The collections begin empty, so a new package can be filled or iterated without null
        /// checks.
        /// </summary>
        public Arrangement()
        {
            ArrangementAccommodaties = new List<ArrangementAccommodaties>();
            ArrangementAfbeelding = new List<ArrangementAfbeelding>();
            ArrangementExtraKosten = new List<ArrangementExtraKosten>();
            ArrangementLand = new List<ArrangementLand>();
            ReserveringRegels = new List<ReserveringRegel>();
        }

        public int? ParkID { get; set; }

        /// <summary>
        /// Een optionele externe ID voor deze entiteit
        /// </summary>
        public string ExternID { get; set; }

        public int ID { get; set; }

        public string Naam { get; set; }

        public Guid? Guid { get; set; }

        public int? AantalPersonen { get; set; }

        public DateTime? DatumtijdLaatstGewijzigd { get; set; }

        public DateTime? IsDeleted { get; set; }
        public byte[] TimeStamp { get; set; }
        public int Actiefdagen { get; set; }
        public decimal PrijsArrangement { get; set; }
        public int? MinAantalNachten { get; set; }
        public int? MaxAantalNachten { get; set; }
        public PriceType PriceType { get; set; }
        public bool IsAccommodationIncluded { get; set; }
        /// <summary>
        /// BoekVanaf and BoekTotEnMet are compared with today's local date, not with the date under
        /// test.
        /// </summary>
        public DateTime BoekVanaf { get; set; }
        public DateTime BoekTotEnMet { get; set; }
        /// <summary>
        /// AankomstVanaf and AankomstTotEnMet bound the date passed to the check, and their time
        /// parts are dropped first.
        /// </summary>
        public DateTime AankomstVanaf { get; set; }
        public DateTime AankomstTotEnMet { get; set; }
        public decimal KortingHuur { get; set; }
        public int? VerplichtRateplan { get; set; }
        public string ShowOnArrangementPage { get; set; }
        public bool NeedsConfirmationFromGuest { get; set; }
        public bool ShowOnBookingPage { get; set; }

        // Package rules the online package check (032 ArrangementHelper) reads: how the package
        // applies (ArrangementOp, ArrangementType names), publish and check-out windows, room
        // sizes, fixed dates and extra-person amounts; KortingspercentageBedrag is computed, not stored.
        public string ArrangementOp { get; set; }
        public string ArrangementType { get; set; }
        public DateTime? PublisherePeriodeVan { get; set; }
        public DateTime? PublisherePeriodeTot { get; set; }
        public DateTime? UitcheckdatumVan { get; set; }
        public DateTime? UitcheckdatumTot { get; set; }
        public int? BoekXDagenVooraf { get; set; }
        public string BoeknachtenFilter { get; set; }
        public int? MinimaleBoekdagenVooraf { get; set; }
        public bool Online { get; set; }
        public string Valuta { get; set; }
        public string WebTitel { get; set; }
        public int OnderAanbod { get; set; }
        /// <summary>
        /// The four stay amounts are plain ints, unlike the decimal extra-person rates below.
        /// </summary>
        public int SingleStay { get; set; }
        public int DoubleStay { get; set; }
        public int TripleStay { get; set; }
        public int QuadStay { get; set; }
        public DateTime? Aankomstdag { get; set; }
        public DateTime? Vertrekdag { get; set; }
        public decimal? ExtraPerson { get; set; }
        public decimal? ExtraChild { get; set; }
        public decimal? ExtraSenior { get; set; }
        public decimal? ExtraBaby { get; set; }
        public decimal KortingspercentageBedrag { get; set; }

        public virtual IList<ArrangementAccommodaties> ArrangementAccommodaties { get; set; }
        public virtual IList<ArrangementAfbeelding> ArrangementAfbeelding { get; set; }
        public virtual IList<ArrangementExtraKosten> ArrangementExtraKosten { get; set; }
        public virtual IList<ArrangementLand> ArrangementLand { get; set; }
        public virtual IList<ReserveringRegel> ReserveringRegels { get; set; }

        /// <summary>
        /// Shows the name and the arrival window as "Naam | from - to", with each date in the
        /// current culture's default format, time included.
        /// </summary>
        public override string ToString()
        {
            return $"{Naam} | {AankomstVanaf} - {AankomstTotEnMet}";
        }

        /// <summary>Both windows hold: the date lies in the arrival window and today in the booking window.</summary>
        public bool IsValidForDate(DateTime datum) => AankomstVanaf.Date <= datum.Date && datum.Date <= AankomstTotEnMet.Date && BoekVanaf.Date <= DateTime.Today && DateTime.Today <= BoekTotEnMet.Date;
    }
}
