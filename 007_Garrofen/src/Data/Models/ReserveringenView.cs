/*
 * Holds one flat reservation record joined with its customer, invoice customer, tour operator,
 * accommodation, group, payment and credit-card values, plus print-only values such as the
 * per-line price. Every member is an auto-property with no logic, so every amount or date is
 * computed wherever the record is filled. Most members are nullable, while the stay dates, status,
 * guest counts, several flags and the numbered decimal amounts are value types that read as
 * default when unset.
 */
using Garrofen.Data.Interfaces;
using System;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;
using Garrofen.Data.Models;

namespace Garrofen.Data.Models
{
    public class ReserveringenView : IBusinessEntity
    {

        /// <summary>
        /// De bedrag van de aanbetaling zijn automatisch gevuld soms. (sommige parken berekenen dit automatisch en rekenen ook met de reserveringsdatum)
        /// </summary>
        public DateTime? Aanbetalingsdatum { get; set; }
        /// <summary>
        /// Nullable, so an absent deposit amount stays null rather than reading as 0.
        /// </summary>
        public decimal? Aanbetalingbedrag { get; set; }

        /// <summary>
        /// De berkende datum waarop de aanbetaling is betaald, gebasserd op de aanbetalingsdatum en de reserveringsdatum. Wordt gebruikt voor budgettering.
        /// </summary>
        public DateTime? Betaaldatum { get; set; }
        public decimal? Expr1 { get; set; }

        /// <summary>
        /// Arrival and departure are non-nullable, so every record carries both; an unset value
        /// reads as DateTime.MinValue.
        /// </summary>
        public DateTime Aankomstdatum { get; set; }

        public DateTime Vertrekdatum { get; set; }
        public int Status { get; set; }
        public DateTime? DatumTijdLaatstGewijzigd { get; set; } 
        public int ID { get; set; }

        public int? ParkID { get; set; }
        public string CancellationReason { get; set; }
        /// <summary>
        /// Unlike the nullable GUID further down, this Guid is non-nullable, so it always holds
        /// some value.
        /// </summary>
        public Guid OnlineCheckinId { get; set; }

        public int? Accommodatie { get; set; }

        public int? AantalPersonen { get; set; }

        public DateTime? OptieVervaldatum { get; set; }

        public decimal? TotaalInclusiefBtw { get; set; }

        public decimal? PayOnArrival { get; set; }
        
        public string RelatieCode { get; set; }

        public string Contactpersoon { get; set; }

        public string Bedrijfsnaam { get; set; }

        public int? KlantType { get; set; }

        /// <summary>
        /// Both source links are nullable, so a record without a source accommodation or
        /// reservation keeps them null.
        /// </summary>
        public int? BronAccommodatieID { get; set; }

        public int? BronReserveringID { get; set; }

        public int? Reserveringnummer { get; set; }

        public string Adres { get; set; }

        public string Arrangement { get; set; }

        public string Postcode { get; set; }

        public string Woonplaats { get; set; }

        /// <summary>
        /// Geeft aan of 1 of 0 er gemailed moet worden naar deze klant
        /// </summary>
        public bool Mailen { get; set; }

        /// <summary>
        /// Dit veld sla CatCodes van de bronklant op (bij groepsreserveringen)
        /// </summary>
        public string CatCodes { get; set; } 

        public DateTime? CheckinTijd { get; set; }

        public DateTime? CheckoutTijd { get; set; }

        public DateTime? Factuurdatum { get; set; }

        public DateTime? Bevestigingdatum { get; set; }

        public DateTime? Annuleringdatum { get; set; }

        public DateTime? Vervaldatum { get; set; }

        public DateTime? Datum { get; set; }

        public int? Factuurnummer { get; set; }

        /// <summary>
        /// Betaald, Openstaand and OpenstaandInclusiefSubReserveringen are stored values; nothing
        /// in this class keeps them consistent with each other or with TotaalInclusiefBtw.
        /// </summary>
        public decimal? Betaald { get; set; }

        public decimal? Openstaand { get; set; }

        public decimal? OpenstaandInclusiefSubReserveringen { get; set; }

        public string EigenKenmerk { get; set; }

        public int? Vlag { get; set; }

        public int? Kleur { get; set; }

        /// <summary>
        /// KlantID is required, while FactuurKlantID further down is nullable, so an invoice
        /// customer can be absent but the booking customer cannot.
        /// </summary>
        public int KlantID { get; set; }

        public string OnlineBetalenID { get; set; }

        public string KlantAlert { get; set; }

        public decimal? OnlineBetalenBedrag { get; set; }

        public Guid? GUID { get; set; }

        public string Email { get; set; }


        /// <summary>
        /// De van/tot datum van de berekende prijs of de factuur, de prijs incl btw
        /// </summary>
        public decimal? PrijsInclusief { get; set; }

        /// <summary>
        /// De van/tot datum van de berekende prijs of de factuur, de prijs excl btw
        /// </summary>
        public decimal? PrijsExclusief { get; set; } 

        public decimal? ProvisieBedrag { get; set; }

        public decimal? ProvisiePercentage { get; set; }

        /// <summary>
        /// This flag and CheckinTijd are separate fields, so nothing here forces them to agree.
        /// </summary>
        public bool Ingechecked { get; set; } 

        public string GevondenVia { get; set; }

        public int Land { get; set; }

        public int Taal { get; set; }

        /// <summary>
        /// The guest counts per category are non-nullable and read 0 when unset, while Huisdier is
        /// nullable; this class does not tie any of them to AantalPersonen.
        /// </summary>
        public int Volwassen { get; set; }

        public int Senior { get; set; }

        public int Kind { get; set; }

        public int Jongeren { get; set; }

        public int Baby { get; set; }

        public int? Huisdier { get; set; } 

        public bool HideOnPrint { get; set; }

        public RegelSoort RegelSoort { get; set; }

        /// <summary>
        /// Five numbered string slots, matching the numbered Touroperator and Accommodatie sets
        /// further down.
        /// </summary>
        public string Vrijveld1 { get; set; }

        public string Vrijveld2 { get; set; }

        public string Vrijveld3 { get; set; }

        public string Vrijveld4 { get; set; }

        public string Vrijveld5 { get; set; }

        /// <summary>
        /// The five strings here and the five decimals below share the same numbering; the decimals
        /// are non-nullable and read 0 when unset.
        /// </summary>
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

        public string Bron { get; set; }

        public string ExternReserveringnummer { get; set; }

        public int? Extrakosten { get; set; }

        public string Omschrijving { get; set; }

        public string Groep { get; set; }

        public int? GroepId { get; set; }

        public string Touroperator { get; set; }

        public int? TouroperatorID { get; set; }

        /// <summary>
        /// Amount, percentage and the percentage below are each nullable, so none of them can be
        /// derived from the others by this class.
        /// </summary>
        public decimal? TouroperatorProvisieBedrag { get; set; }

        public decimal? TouroperatorProvisiePercentage { get; set; }

        public decimal? TouroperatorBtwPercentage { get; set; }

        public string TouroperatorVrijveld1 { get; set; }

        public string TouroperatorVrijveld2 { get; set; }

        public string TouroperatorVrijveld3 { get; set; }

        public string TouroperatorVrijveld4 { get; set; }

        public string TouroperatorVrijveld5 { get; set; }

        public bool CashRegisterSplitTicketsPerTraveler { get; set; }

        /// <summary>
        /// The Factuur members form a second, separate address and contact block; this class does
        /// not fill them from the customer fields above.
        /// </summary>
        public int? FactuurKlantID { get; set; }

        public string FactuurContactpersoon { get; set; }

        public string FactuurAdres { get; set; }

        public string FactuurPostcode { get; set; }

        public string FactuurPlaats { get; set; }

        public int? FactuurLand { get; set; }

        public int? FactuurTaal { get; set; }

        public string FactuurTelefoonThuis { get; set; }

        public string FactuurEmail { get; set; }

        public int? ToegepasteRateplan { get; set; }


        /// <summary>
        /// Enkel gevuld tijdens de factuurprints, is de prijs betreffende de specifieke regel
        /// </summary>
        public decimal? EenheidPrijs { get; set; }

        public int? RegelID { get; set; }


        public string TelefoonThuis { get; set; }

        public string TelefoonMobiel { get; set; }

        public string Aanhef { get; set; }

        public string Voornaam { get; set; }

        public string Tussenvoegsel { get; set; }

        public string Huisnummer { get; set; }

        public string HuisnummerToevoeging { get; set; }

        public string Straat { get; set; }

        public string Adres2 { get; set; }

        /// <summary>
        /// A bool? has three states: true, false and null when the value is not known.
        /// </summary>
        public bool? CreditCardIsBusinessToBusiness { get; set; }

        public decimal? CreditCardAuthorizedAmountLeft { get; set; }

        public decimal? CreditCardBalance { get; set; }

        public string CreditCardName { get; set; }

        /// <summary>
        /// The expected times are kept apart from CheckinTijd and CheckoutTijd, so planned and
        /// actual moments can differ.
        /// </summary>
        public DateTime? ExpectedCheckinTijd { get; set; }

        public DateTime? ExpectedCheckoutTijd { get; set; }

        /// <summary>
        /// Both ends of this period are nullable, so either bound may be missing.
        /// </summary>
        public DateTime? KostenVanaf { get; set; }

        public DateTime? KostenTotEnMet { get; set; }

        public string AccommodatieLocatie { get; set; }
        public string AccommodatieAdres { get; set; }
        public string AccommodatiePlaats { get; set; }

        public string AccommodatieVrijveld1 { get; set; }
        public string AccommodatieVrijveld2 { get; set; }
        public string AccommodatieVrijveld3 { get; set; }
        public string AccommodatieVrijveld4 { get; set; }
        public string AccommodatieVrijveld5 { get; set; }

    }

}
