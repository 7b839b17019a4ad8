using System;
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    /// <summary>
    /// Klanten zijn de personen die reserveringen maken op de parken of de systemen zijn gekoppeld.
    /// Klanten worden identificeerbaar door middel van het klantID, deze vormt tevens de koppeling met de reserverigen.
    /// Wijzigen met Garrofen.Lib / Garrofen.Dto Customer_Post zal bestaande klanten kunnen bijwerken, mits de juiste naw-gegevens worden meegegeven
    /// Middels een majoor konden naw-gegevens worden afgeschermd. Tevens worden klanttypes onderscheiden en kunnen gekoppelde bedrijven worden toegevoegd aan de klant
    /// Major = booking (reservering)
    /// </summary>
    [DataContract]
    [Serializable]
    public class Customer
    {
        /// <summary>
        /// Particulier, zakelijk of touroperator
        /// </summary>
        [DataMember]
        public CustomerType CustomerType { get; set; }
        /// <summary>
        /// Adres
        /// </summary>
        [DataMember]
        public string Address { get; set; }
        /// <summary>
        /// Volledige naam
        /// </summary>
        [DataMember]
        public string FullName { get; set; }
        /// <summary>
        /// Klant ID, indien null nieuwe klant aanmaken
        /// </summary>
        [DataMember]
        public int? Id { get; set; }
        /// <summary>
        /// Huisnummer met toevoeging
        /// </summary>
        [DataMember]
        public string HousenumberAddition { get; set; }
        /// <summary>
        /// Aanhef (heer, mevrouw, familie etc)
        /// </summary>
        [DataMember]
        public string Salutation { get; set; }
        /// <summary>
        /// Iban
        /// </summary>
        [DataMember]
        public string IBAN { get; set; }
        /// <summary>
        /// Voornaam
        /// </summary>
        [DataMember]
        public string FirstName { get; set; }
        /// <summary>
        /// Tussenvoegsel
        /// </summary>
        [DataMember]
        public string MiddleName { get; set; }
        /// <summary>
        /// Achternaam
        /// </summary>
        [DataMember]
        public string LastName { get; set; }
        /// <summary>
        /// Geeft aan welke land-id gebruikt moet worden
        /// </summary>
        [DataMember]
        public int CountryId { get; set; }
        /// <summary>
        /// Taal die geldig is voor eigenaar, mits via bdv-systeem
        /// </summary>
        [DataMember]
        public int LanguageId { get; set; }
        /// <summary>
        /// Hoeveel kortng krijgt deze klant bij boekingen.
        /// </summary>
        [DataMember]
        public decimal? Discount { get; set; }
        /// <summary>
        /// Postcode
        /// </summary>
        [DataMember]
        public string PostalCode { get; set; }
        /// <summary>
        /// Straatnaam
        /// </summary>
        [DataMember]
        public string Streetname { get; set; }
        /// <summary>
        /// Huisnummer
        /// </summary>
        [DataMember]
        public string Housenumber { get; set; }
        /// <summary>
        /// Woonplaats
        /// </summary>
        [DataMember]
        public string City { get; set; }
        /// <summary>
        /// Telefoonnummer vast
        /// </summary>
        [DataMember]
        public string Phone { get; set; }
        /// <summary>
        /// Teleofoonnummer mobiel
        /// </summary>
        [DataMember]
        public string Phone2 { get; set; }
        /// <summary>
        /// Email
        /// </summary>
        [DataMember]
        public string Email { get; set; }
        /// <summary>
        /// Email 2e mailadres
        /// </summary>
        [DataMember]
        public string Email2 { get; set; }
        /// <summary>
        /// Standaard staat op true, wanneer reserveringen gemaakt worden direct vanuit ons systeem (Mobile API / Websites), false = systemen die zelf gekoppeld zijn
        /// </summary>
        [DataMember]
        public bool CanEmail { get; set; }
        /// <summary>
        /// Bedrijfsnaam
        /// </summary>
        [DataMember]
        public string CompanyName { get; set; }
        /// <summary>
        /// Free text attached to the customer. This class does not interpret it.
        /// </summary>
        [DataMember]
        public string Alert { get; set; }
        /// <summary>
        /// Nullable, so a missing value can be told apart from an explicit false.
        /// </summary>
        [DataMember]
        public bool? ShowOwnerRevenue { get; set; }
        /// <summary>
        /// Geeft aan of uit controle van de emailverzendingen is ('e-mail geldig')
        /// </summary>
        [DataMember]
        public bool EmailVerified { get; set; }
        /// <summary>
        /// Gekoppelde rekeningen aan deze klant.
        /// </summary>
        /// <remarks> Alleen voor de backoffice van belang</remarks>
        [DataMember]
        public ConnectedOwner[] ConnectedOwners { get; set; }
    }
}
