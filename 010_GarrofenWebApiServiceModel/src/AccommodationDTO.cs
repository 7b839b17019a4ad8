namespace Garrofen.Web.Api.ServiceModel
{
    using ServiceStack;
    using System;
    using System.Collections.Generic;

    /// <summary> Zoekt alle <see cref="Garrofen.Business.Interfaces.Models.Accommodation"/> op </summary>
    [Route("/GetAccommodations")]
    [Authenticate]
    [OpenDatabase]
    public class GetAccommodations : IReturn<GetAccommodationsResponse>
    {
        /// <summary> Begindatum voor de memo blok </summary>
        public DateTime? AvailableFrom { get; set; }

        /// <summary> einddatum voor de memo blok </summary>
        public DateTime? AvailableUntil { get; set; }

        /// <summary> Id van de <see cref="Garrofen.Business.Interfaces.Models.Reservation"/> de de eigenaar is van de accommodation </summary>
        public int? SwappableForReservationId { get; set; }
    }

    /// <summary> Response voor het ophalen van alle <see cref="Garrofen.Business.Interfaces.Models.Accommodation"/>  </summary>
    public class GetAccommodationsResponse
    {
        /// <summary> Resultaat </summary>
        public IEnumerable<AccommodationViewModel> Result { get; set; }

        /// <summary>
        /// Groups sit alongside Result so that clients can look up GroupId values.
        /// </summary>
        public IEnumerable<AccommodationGroupViewModel> Groups { get; set; }

        public ResponseStatus ResponseStatus { get; set; }
    }

    /// <summary> DTO voor een <see cref="Garrofen.Business.Interfaces.Models.Accommodation"/> </summary>
    public class AccommodationViewModel
    {
        /// <summary> Regel nummer </summary>
        public int? RowNumber { get; set; }

        /// <summary> Geeft aan of er wel of niet mensen (en wie) op de accommodatie zitten. Null is opgehaald uit db </summary>
        public bool? IsLocked { get; set; }

        /// <summary> Id in picnic </summary>
        public int? Id { get; set; }

        /// <summary> Code uit picnic </summary>
        public int? Code { get; set; }

        /// <summary> Tekst die boven de details van de accommodatie getoond wordt </summary>
        public string Text { get; set; }

        /// <summary> Naam van de accommodatie </summary>
        public string Name { get; set; }

        /// <summary> Omschrijving die boven de details van de accommodatie getoond wordt </summary>
        public string Description { get; set; }

        public int? GroupId { get; set; }

        public AccommodationGroupViewModel Group { get; set; }

        /// <summary> Kleur die Picnic heeft getoond </summary>
        public string Color { get; set; } // is een string en dus hex value

        /// <summary> Minimum aantal gasten </summary>
        public int? MinimumNumberOfGuests { get; set; }

        /// <summary> Maximum aantal gasten </summary>
        public int? MaximumNumberOfGuests { get; set; }

        /// <summary> Prijs van de accommodatie over gekozen periode </summary>
        public decimal? Price { get; set; }

        /// <summary> Het aantal nachten voor het totaal </summary>
        public decimal? Nights { get; set; }

        /// <summary> Het totaal van een accommodatie </summary>
        public decimal Total { get; set; } // van price, nights en ExtraCosts

        /// <summary> Andere deelaccommodaties als het een (meer) persoons accommodatie is </summary>
        public IEnumerable<AccommodationViewModel> Accommodations { get; set; } // recursief

        /// <summary> Extra kosten van deze accommodatie </summary>
        public IEnumerable<ExtraCostViewModel> ExtraCosts { get; set; }

        /// <summary> Blokkaderingen op deze accommodatie </summary>
        public IEnumerable<BlockedPeriod> BlockedPeriods { get; set; }

        /// <summary> Of er huisdieren zijn toegestaan bij deze accommodatie </summary>
        public bool? ArePetsAllowed { get; set; }

        /// <summary> Aantal huisdieren </summary>
        public int? NumberOfPetsAllowed { get; set; }

        /// <summary> Naam van de eigenaar </summary>
        public string OwnerName { get; set; }

        /// <summary> De feautures van deze reservering </summary>
        public IEnumerable<FeatureViewModel> Features { get; set; }

        /// <summary> De features al csv (eigenschappen) </summary>
        public string FeaturesCsv { get; set; }

        /// <summary> Begindatum van deze accommodatie </summary>
        public DateTime? From { get; set; }

        /// <summary> Einddatum van deze accommodatie </summary>
        public DateTime? Until { get; set; }

        /// <summary> Korting in percentage over deze accommodatie </summary>
        public decimal? DiscountPercentage { get; set; }

        /// <summary> Acties </summary>
        public IEnumerable<ActionViewModel> Actions { get; set; }

        public RateplanViewModel Rateplan { get; set; }

        /// <summary> Total amount of reservation excluding taxes (VAT). </summary>
        public decimal? TotalExcludingVat { get; set; }

        /// <summary> Percentage of taxes (VAT) included in the total amount. </summary>
        public decimal? VatPercentage { get; set; }

        /// <summary> Reizigers op deze accommodatie </summary>
        public IEnumerable<TravelerViewModel> Travelers { get; set; }

        /// <summary>
        /// Only the time part is presumably relevant; SettingsViewModel sends the same defaults as
        /// strings.
        /// </summary>
        public DateTime? DefaultArrivalTime { get; set; }

        public DateTime? DefaultDepartureTime { get; set; }

        public IEnumerable<ArrangementViewModel> PossibleArrangements { get; set; }

        public AccommodationAvailabilityViewModel AccommodationAvailability { get; set; }

        /// <summary> Id van de reservering waar het object bij hoort </summary>
        public int? ReservationId { get; set; }

        /// <summary> Nummer van de reservering waar het object bij hoort </summary>
        public int? ReservationNumber { get; set; }

        public int? LedgerAccountNumber { get; set; }
    }

    /// <summary> DTO voor een Actie </summary>
    public class ActionViewModel
    {
        /// <summary> Id van de actie </summary>
        public int Id { get; set; }

        /// <summary> Naam van de actie </summary>
        public string Name { get; set; }

        /// <summary> Hoeveelheid van de wijziging van de prijs </summary>
        public decimal PriceChange { get; set; }

        /// <summary>
        ///     Indiciates whether <see cref="PriceChange" /> is a percentage or fixed amount.
        /// </summary>
        public bool IsPriceChangePercentage { get; set; }

        /// <summary> Begindatum (datum geboekt) van de actie </summary>
        public DateTime From { get; set; }

        /// <summary> Einddatum (datum geboekt) van de actie </summary>
        public DateTime Until { get; set; }

        /// <summary>
        /// Optional arrival window, separate from From/Until, which are the booking dates.
        /// </summary>
        public DateTime? ArrivalFrom { get; set; }

        public DateTime? ArrivalUntil { get; set; }
    }

    /// <summary> DTO voor een rateplan </summary>
    public class RateplanViewModel
    {
        /// <summary> Id van de actie </summary>
        public int Id { get; set; }

        /// <summary> Naam van de actie </summary>
        public string Name { get; set; }

        /// <summary> Hoeveelheid van de wijziging van de prijs </summary>
        public decimal? PriceChange { get; set; }

        /// <summary>
        ///     Indiciates whether <see cref="PriceChange" /> is a percentage or fixed amount.
        /// </summary>
        public bool? IsPriceChangePercentage { get; set; }

        /// <summary> Begindatum (datum geboekt) van de actie </summary>
        public DateTime? From { get; set; }

        /// <summary> Einddatum (datum geboekt) van de actie </summary>
        public DateTime? Until { get; set; }
    }

    /// <summary> DTO voor een arragement </summary>
    public class ArrangementViewModel
    {
        /// <summary> Regelnummer van het arrangement (ook uit Picnic) </summary>
        public int RowNumber { get; set; }

        /// <summary>
        /// Nullable, so an arrangement that has not been saved yet has no id.
        /// </summary>
        public int? Id { get; set; }

        /// <summary>
        ///     This property is only used when adding an existing accommodation
        ///     as an arrangment to the reservation. The arrangment gets its name
        ///     from the accommodation.
        /// </summary>
        public string Name { get; set; }

        /// <summary> De accommodaties van het arrangement </summary>
        public IEnumerable<AccommodationViewModel> Accommodations { get; set; }

        /// <summary> De extra kosten van het arrangement </summary>
        public IEnumerable<ExtraCostViewModel> ExtraCosts { get; set; }

        /// <summary> Omschrijving van het arrangement </summary>
        public string Description { get; set; }

        /// <summary> De prijs van het arrangement </summary>
        public decimal? Price { get; set; }

        /// <summary> Het totaal van het arrangement </summary>
        public decimal Total { get; set; }

        /// <summary> Het totaal van het arrangement exclusief BTW </summary>
        public decimal TotalExcludingVat { get; set; }

        /// <summary> Het btw percentage van het arrangement </summary>
        public decimal VatPercentage { get; set; }

        /// <summary> De accommodatie die bij het arrangement hoort </summary>
        public AccommodationViewModel ArrangementAccommodation { get; set; }

        /// <summary>
        ///     Relates to the interfaces ArrangementViewModel.PriceType property:
        /// </summary>
        public ArrangementPriceType PriceType { get; set; }

        /// <summary>
        /// Non-nullable, so it is 0 when not given.
        /// </summary>
        public decimal DiscountOnRent { get; set; }

        // This is calculated based on ReservationViewModel.ArrivalDate and departure date:
        public DateTime BookedFrom { get; set; }

        // This is calculated based on ReservationViewModel.ArrivalDate and departure date:
        public DateTime BookedUntil { get; set; }

        // This is only used inside Picnic, and not calculated.
        public DateTime ArrivalsFrom { get; set; }

        // This is only used inside Picnic, and not calculated.
        public DateTime ArrivalsUntil { get; set; }

        public int? MinNumberOfNights { get; set; }

        public int? MaxNumberOfNights { get; set; }

        public bool AccommodationIncluded { get; set; }
    }

    /// <summary> DTO voor een traveler </summary>
    public class TravelerViewModel
    {
        /// <summary> Id van de traveler </summary>
        public int Id { get; set; }

        /// <summary> De index van de traveler (0 is niet gevonden) </summary>
        public int Index { get; set; }

        public int? AccommodationId { get; set; }

        /// <summary> Naam van de traveler </summary>
        public string Name { get; set; }

        public GenderViewModel Gender { get; set; }

        /// <summary> E-mailadres van de traveler </summary>
        public string EmailAddress { get; set; }

        /// <summary> Telefoonnummer van de traveler </summary>
        public string PhoneNumber { get; set; }

        /// <summary> Adres van de traveler </summary>
        public string Address { get; set; }

        /// <summary> Postcode van de traveler </summary>
        public string PostalCode { get; set; }

        /// <summary> Stad van de travele </summary>
        public string City { get; set; }

        /// <summary> Kenteken van de traveler </summary>
        public string LicencePlate { get; set; }

        /// <summary> Paspoortnummer van de traveler </summary>
        public string IdCard { get; set; }

        /// <summary> Geboortedatum van de traveler </summary>
        public DateTime? BirthDate { get; set; }

        /// <summary> Het land van de traveler </summary>
        public CountryViewModel Country { get; set; }

        /// <summary> De aankomstdatum van de traveler </summary>
        public DateTime? Arrival { get; set; }

        /// <summary> De vertrekdatum van de traveler </summary>
        public DateTime? Departure { get; set; }

        /// <summary> De vervaldatum van het ID document van de traveler </summary>
        public DateTime? IdCardExpiryDate { get; set; }

        /// <summary> Het type van het ID document van de traveler </summary>
        public IdCardTypeViewModel? IdCardType { get; set; }
    }

    /// <summary> DTO van een feature </summary>
    public class FeatureViewModel
    {
        /// <summary> Id van de feature </summary>
        public int Id { get; set; }

        /// <summary> Naam van de feature </summary>
        public string Name { get; set; }

        /// <summary> Id van de feature groep </summary>
        public string GroupId { get; set; }

        /// <summary> Naam van de feature groep </summary>
        public string GroupName { get; set; }

        /// <summary> Waarde van de feature </summary>
        public string Value { get; set; }

        public FeatureTypeViewModel Type { get; set; }
    }
}
