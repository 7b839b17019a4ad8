/*
 * Holds the data of one reservation as flat properties and child lists for reports, plus three
 * head-count methods for an accommodation on a given day: arriving, staying over or departing. The
 * counting methods read Reizigers together with Aankomstdatum, Vertrekdatum and AantalPersonen, so
 * these must be filled before they are called. InformationalReservationLinePlaceholder and
 * ReserveringregelPlaceholder describe single reservation lines. Only the former changes what it
 * stores, rounding its unit price to two decimals on assignment. Child collections other than
 * Betalingen and Acties start as empty lists, so callers can enumerate them without null checks.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces.Models.Reports
{
    /// <summary>
    /// Apart from the three counting methods this class does no calculation, so totals such as
    /// Betaald, Openstaand and the Btw amounts are whatever the producer assigned.
    /// </summary>
    public class ReserveringPlaceholder
    {
        public string Vrijveld1 { get; set; }
        public string Vrijveld2 { get; set; }
        public string Vrijveld3 { get; set; }
        public string Vrijveld4 { get; set; }
        public string Vrijveld5 { get; set; }
        public string GevondenVia { get; set; }
        public string Status { get; set; }
        public string CancellationReason { get; set; }
        public string Bron { get; set; }
        public string KlantportaalUrl { get; set; }
        public string ExternReserveringnummer { get; set; }
        public string Touroperator { get; set; }
        public string NoodNaam { get; set; }
        public string NoodNummer { get; set; }
        public int Number { get; set; }
        public string HousekeepingText { get; set; }
        public string HousekeepingText2 { get; set; }
        public string HousekeepingText3 { get; set; }
        public string HousekeepingText4 { get; set; }
        public string HousekeepingText5 { get; set; }
        public decimal Housekeeping1 { get; set; }
        public decimal Housekeeping2 { get; set; }
        public decimal Housekeeping3 { get; set; }
        public decimal Housekeeping4 { get; set; }
        public decimal Housekeeping5 { get; set; }
        public int? VerwerktInEindafrekening { get; set; }
        public string HcontrolPin { get; set; }
        public DateTime? ApprovedByOwnerAt { get; set; }
        public DateTime? DeclinedByOwnerAt { get; set; }
        public DateTime? ExpectedCheckinTijd { get; set; }
        public DateTime? ExpectedCheckoutTijd { get; set; }
        public string SecureUrl3D { get; set; }
        public ArrangementPlaceHolder Arrangement { get; set; }
        public AccommodatiePlaceholder EersteAccommodatie { get; set; }
        public AccommodatiePlaceholder TweedeAccommodatie { get; set; }

        /// <summary>
        /// Unlike the lists further down, Betalingen has no initializer and stays null until a
        /// producer assigns it.
        /// </summary>
        public List<BetalingPlaceHolder> Betalingen { get; set; }


        public int Id { get; set; }

        /// <summary>
        /// Refers to another instance of this same type; nothing here limits how deep such links
        /// go.
        /// </summary>
        public ReserveringPlaceholder Bronreservering { get; set; }

        public decimal? BtwNul { get; set; }

        public decimal? BtwLaag { get; set; }

        public decimal? BtwHoog { get; set; }

        public decimal? BtwOverig { get; set; }

        /// <summary>
        /// DisplayName attaches the label "acctest" to this property for consumers that read
        /// System.ComponentModel metadata; the stored value is not affected.
        /// </summary>
        [System.ComponentModel.DisplayName("acctest")]
        public string Accommodatie { get; set; }




        /// <summary>
        /// Omschrijving van de accommodaties van deze reservering gescheiden door kommas.
        /// </summary>
        public string Objecten { get; set; }

        /// <summary>
        /// Het aantal personen dat in een reservering zijn geregistreerd.
        /// </summary>
        public int AantalPersonen { get; set; }
        public int AantalKind { get; set; }
        public int AantalJongeren { get; set; }
        public int AantalBaby { get; set; }
        public int AantalVolwassen { get; set; }
        public int AantalSenior { get; set; }
        public int AantalHuisdier { get; set; }
        /// <summary>
        /// Counts people arriving in accommodation id on currentdate, in three ordered cases.
        /// First, if no traveler is linked to id and the reservation arrives on currentdate, the
        /// reservation-wide AantalPersonen is returned. Next, if any traveler has both own dates,
        /// the travelers of id whose arrival falls on currentdate are counted. Otherwise every
        /// traveler of id is counted when the reservation arrives that day. Only the Date part of
        /// each DateTime is compared.
        /// </summary>
        public int AantalPersonenForAankomstAccommodation(int id, DateTime currentdate, DateTime currentArrival)
        {

            var result = Reizigers.Where(r => r.Accommodatie == id);
            // Example: AantalPersonen 4, no traveler with Accommodatie equal to id, and
            // currentArrival and currentdate on the same day D, so the result is 4. On any other
            // day this branch is skipped and the later branches yield 0, because they filter on
            // the same id.
            if (result.Count() == 0 && currentArrival.Date == currentdate.Date)
            {
                return AantalPersonen;
            }

            // A single traveler with both Aankomst and Vertrek switches the whole reservation to
            // per-traveler dates; travelers without their own Aankomst then fall back to the
            // reservation's Aankomstdatum.
            if (Reizigers.Where(r => r.Aankomst != null && r.Vertrek != null).Any())
            {
                // Example: two travelers in id, one with Aankomst on day D+1 and the other with
                // none while Aankomstdatum is D; currentdate D+1 gives 1 and currentdate D also
                // gives 1.
                return Reizigers.Where(r => r.Accommodatie == id && r.Aankomst.GetValueOrDefault(Aankomstdatum).Date == currentdate.Date).Count();

            }

            if (currentArrival.Date == currentdate.Date)
            {
                // Without per-traveler dates, everyone linked to id arrives together with the
                // reservation.
                return Reizigers.Where(r => r.Accommodatie == id).Count();

            }
            return 0;

        }

        /// <summary>
        /// Counts people staying in accommodation id on currentdate without arriving or departing
        /// that day: arrival strictly before and departure strictly after currentdate. The case
        /// order mirrors the arrival count. It returns AantalPersonen when no traveler is linked to
        /// id, then uses per-traveler dates, then falls back to all travelers of id.
        /// </summary>
        public int AantalPersonenForHuidigAccommodation(int id, DateTime currentdate, DateTime currentArrival, DateTime currentDeparture)
        {

            var result = Reizigers.Where(r => r.Accommodatie == id);
            // Example: a reservation from day 1 to day 4; currentdate day 2 or 3 qualifies, while
            // day 1 and day 4 do not, so those days are counted only by the arrival and departure
            // methods.
            if (result.Count() == 0 && currentdate.Date != currentArrival.Date && currentdate.Date != currentDeparture.Date && currentArrival.Date < currentdate.Date && currentDeparture.Date > currentdate.Date)
            {
                return AantalPersonen;
            }


            if (Reizigers.Where(r => r.Aankomst != null && r.Vertrek != null).Any())
            {
                // Missing traveler dates fall back to Aankomstdatum and Vertrekdatum, so a
                // traveler with only an Aankomst is measured against the reservation's departure
                // day.
                return Reizigers.Where(r => r.Accommodatie == id && 
                currentdate.Date != r.Aankomst.GetValueOrDefault(Aankomstdatum).Date
                && currentdate.Date != r.Vertrek.GetValueOrDefault(Vertrekdatum).Date
                && r.Aankomst.GetValueOrDefault(Aankomstdatum).Date < currentdate.Date
                && r.Vertrek.GetValueOrDefault(Vertrekdatum).Date > currentdate.Date).Count();

            }

            if (currentdate.Date != currentArrival.Date && currentdate.Date != currentDeparture.Date && currentArrival.Date  < currentdate.Date && currentDeparture.Date > currentdate.Date)
            {
                return Reizigers.Where(r => r.Accommodatie == id).Count();
            }
            return 0;

        }
        /// <summary>
        /// Counts people leaving accommodation id on currentdate, using the same three-step order
        /// as the arrival count but matching departure dates: currentDeparture, or each traveler's
        /// Vertrek with Vertrekdatum as fallback.
        /// </summary>
        public int AantalPersonenForVertrekAccommodation(int id, DateTime currentdate, DateTime currentDeparture)
        {

            var result = Reizigers.Where(r => r.Accommodatie == id);
            if (result.Count() == 0 && currentdate.Date == currentDeparture.Date)
            {
                return AantalPersonen;
            }


            if (Reizigers.Where(r => r.Aankomst != null && r.Vertrek != null).Any())
            {
                // Example: travelers in id with Vertrek on day D and day D+2; currentdate D gives
                // 1.
                return Reizigers.Where(r => r.Accommodatie == id && r.Vertrek.GetValueOrDefault(Vertrekdatum).Date == currentdate.Date).Count();

            }

            if (currentdate.Date == currentDeparture.Date)
            {
                return Reizigers.Where(r => r.Accommodatie == id).Count();

            }
            return 0;

        }
        public DateTime? DatumLaatsteWijziging { get; set; }

        /// <summary>
        /// De aankomstdatum van een reservering.
        /// </summary>
        public DateTime Aankomstdatum { get; set; }

        /// <summary>
        /// De vertrekdatum van een reservering
        /// </summary>
        public DateTime Vertrekdatum { get; set; }

        /// <summary>
        /// Het reserveringnummer.
        /// </summary>
        public long? Reserveringnummer { get; set; }

        /// <summary>
        /// Het factuurnummer.
        /// </summary>
        public long? Factuurnummer { get; set; }

        /// <summary>
        /// De prefix van de factuurnummerreeks, optioneel.
        /// </summary>
        public String InvoicenumberWithPrefix { get; set; }

        /// <summary>
        /// De vervaldatum van deze reservering
        /// </summary>
        public DateTime? Vervaldatum { get; set; }

        /// <summary>
        /// De datum van een factuur.
        /// </summary>
        public DateTime? Datum { get; set; }

        /// <summary>
        /// De datum de reservering is omgezet van offerte naar definitieve reservering. Ook wel 'Boekdatum'.
        /// </summary>
        public DateTime? ReserveringDatum { get; set; }

        public DateTime? FactuurDatum { get; set; }

        public DateTime? OptieVervalDatum { get; set; }

        /// <summary>
        /// De datum waarop de reservering wordt geannuleerd.
        /// </summary>
        public DateTime? Annuleerdatum { get; set; }

        public DateTime? BevestigingDatum { get; set; }
        
        /// <summary>
        /// De mededeling van een reservering.
        /// </summary>
        public string Memo { get; set; }

        /// <summary>
        /// Interne opmerking
        /// </summary>
        public string MemoIntern { get; set; }

        /// <summary>
        /// De klant van de reservering
        /// </summary>
        public KlantPlaceholder Klant { get; set; }

        /// <summary>
        /// De factuurklant van de reservering. Als dit gelijk is aan de klant, dan is deze null.
        /// </summary>
        public KlantPlaceholder FactuurKlant { get; set; }

        /// <summary>
        /// Totaalbedrag inclusief BTW
        /// </summary>
        public decimal TotaalInclusiefBtw { get; set; }

        /// <summary>
        /// Totaalbedrag exclusief BTW
        /// </summary>
        public decimal TotaalExclusiefBtw { get; set; }

        /// <summary>
        /// Bedrag dat betaald is
        /// </summary>
        public decimal Betaald { get; set; }

        /// <summary>
        /// Bedrag dat openstaat
        /// </summary>
        public decimal Openstaand { get; set; }

        public decimal? AanbetalingsPercentage { get; set; }

        public DateTime? AanbetalingDatum { get; set; }

        public decimal AanbetalingBedrag { get; set; }

        public decimal PayOnArrival { get; set; }

        public DateTime? RestBetalingDatum { get; set; }

        public decimal RestBetalingBedrag { get; set; }

        public DateTime? AankomstTijd { get; set; }

        public DateTime? VertrekTijd { get; set; }

        public string Contactpersoon { get; set; }

        public string Adres { get; set; }

        public string Postcode { get; set; }

        public string Woonplaats { get; set; }

        public int? Land { get; set; }

        public string TelefoonThuis { get; set; }

        public string TelefoonMobiel { get; set; }

        public string Email { get; set; }

        public string IBAN { get; set; }

        public decimal OnlineBetaaldBedrag { get; set; }

        public string OnlineBetaaldVia { get; set; }

        public string LabelTekst { get; set; }

        public int? Color { get; set; }

        public bool Ingechecked { get; set; }

        public DateTime? CheckinTijd { get; set; }

        public DateTime? CheckoutTijd { get; set; }

        /// <summary>
        /// Initialised lists let report code add or enumerate without null checks; assigning null
        /// replaces this default.
        /// </summary>
        public List<ReserveringPlaceholder> SubReserveringen { get; set; } = new List<ReserveringPlaceholder>();

        public List<KortingPlaceHolder> Kortingen { get; set; } = new List<KortingPlaceHolder>();

        public List<ReserveringregelPlaceholder> ReserveringRegels { get; set; } = new List<ReserveringregelPlaceholder>();

        public List<InformationalReservationLinePlaceholder> InformationalReservationLines { get; set; } = new List<InformationalReservationLinePlaceholder>();

        /// <summary>
        /// All three counting methods read this list and match each traveler's Accommodatie against
        /// their id argument.
        /// </summary>
        public List<ReizigerPlaceholder> Reizigers { get; set; } = new List<ReizigerPlaceholder>();

        public string BetaalUrlAanbetaling { get; set; }
        public string BetaalUrlRestbetaling { get; set; }
        public string BetaalUrlOpenstaand { get; set; }
        public string BetaalUrlOnArrival { get; set; }


    }

    /// <summary>
    /// Has no Btw or exclusive price of its own, unlike ReserveringregelPlaceholder.
    /// </summary>
    public class InformationalReservationLinePlaceholder
    {
        public int ID { get; set; }

        public KostenPlaceholder Extrakosten { get; set; }

        public string Omschrijving { get; set; }

        public decimal? Aantal { get; set; }

        public decimal? AantalNachten { get; set; }

        private decimal? _eenheidPrijs;
        /// <summary>
        /// The setter stores null as is and rounds any value to two decimals with Decimal.Round,
        /// which rounds midpoints to the even digit: 2.345 becomes 2.34 and 2.355 becomes 2.36.
        /// </summary>
        public decimal? EenheidPrijs
        {
            get
            {
                return _eenheidPrijs;
            }
            set
            {
                if (!value.HasValue)
                {
                    _eenheidPrijs = value;
                }
                else
                {
                    _eenheidPrijs = Decimal.Round(value.Value, 2);
                }
            }
        }

        public decimal? Korting { get; set; }

        public decimal PrijsInclusief { get; set; }

        public int Regelnummer { get; set; }

        public bool Autoregel { get; set; }

        /// <summary>
        /// De datum..
        /// </summary>
        public DateTime? Datum { get; set; }

        /// <summary>
        /// De soort regel. 
        /// </summary>
        public RegelSoort RegelSoort { get; set; }
    }

    /// <summary>
    /// Here EenheidPrijs is stored exactly as assigned, and each line carries Btw plus both
    /// inclusive and exclusive prices.
    /// </summary>
    public class ReserveringregelPlaceholder
    {

        public DateTime? KostenVanaf { get; set; }


        public DateTime? KostenTotEnMet { get; set; }


        public bool AltijdToevoegen { get; set; }

        public ActiePlaceHolder Actie { get; set; }

        public RateplanPlaceHolder Rateplan { get; set; }

        /// <summary>
        /// Acties has no initializer and is null unless set, while Actie holds a single item.
        /// </summary>
        public List<ActiePlaceHolder> Acties { get; set; }
        public AccommodatiePlaceholder Accommodatie { get; set; }

        public ArrangementPlaceHolder Arrangement { get; set; }

        public int? AantalPersonen { get; set; }
        public long Id { get; set; }

        public KostenPlaceholder ExtraKosten { get; set; }

        public string Omschrijving { get; set; }

        public decimal? Aantal { get; set; }

        public decimal? Termijn { get; set; }

        public decimal? EenheidPrijs { get; set; }

        public decimal? Korting { get; set; }

        public string OmschrijvingMetAdres { get; set; }

        public decimal Btw { get; set; }
        public decimal PrijsInclusief { get; set; }

        public decimal PrijsExclusief { get; set; }

        public RegelSoort RegelSoort { get; set; }

        public bool IsBlocked { get; set; }


    }

}
