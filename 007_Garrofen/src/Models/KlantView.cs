/*
 * Carries one row of a customer view as properties only: contact and address data, bank details,
 * login fields, owner settings, free fields, and the accommodation names as one string.
 */
using System;

namespace Garrofen.Models
{
    /// <summary>
    /// Row of the KlantView view: the customer columns plus Accommodatie, the comma-separated names
    /// of the accommodations the customer owns. Read-only.
    /// </summary>
    public class KlantView
    {
        public int ID { get; set; }
        public string Contactpersoon { get; set; }
        public string Adres { get; set; }
        public string Postcode { get; set; }
        public string Woonplaats { get; set; }
        /// <summary>
        /// Land and Taal hold numbers, not country or language names.
        /// </summary>
        public int Land { get; set; }
        public string Bankrekeningnummer { get; set; }
        public string NaamRekeninghouder { get; set; }
        public string Code { get; set; }
        public string TelefoonThuis { get; set; }
        public string TelefoonMobiel { get; set; }
        public string Fax { get; set; }
        public string Email { get; set; }
        public string Btwnr { get; set; }
        /// <summary>
        /// Nullable, so a row may carry no Guid.
        /// </summary>
        public Guid? Guid { get; set; }
        public int Taal { get; set; }
        public DateTime? DatumtijdLaatstGewijzigd { get; set; }
        public string IBAN { get; set; }
        public string BIC { get; set; }
        public int? KlantType { get; set; }
        /// <summary>
        /// Wachtwoord here and Password further down are separate properties; neither is derived
        /// from the other in this class.
        /// </summary>
        public string Wachtwoord { get; set; }
        public decimal? Provisie { get; set; }
        public int? AantalDagenEigengebruik { get; set; }
        public decimal? KortingEigengebruik { get; set; }
        public int? GrootboekrekeningEindafrekening { get; set; }
        public string Email2 { get; set; }
        /// <summary>
        /// IsDeleted is a nullable DateTime, not a bool.
        /// </summary>
        public DateTime? IsDeleted { get; set; }
        /// <summary>
        /// TimeStamp is kept as raw bytes.
        /// </summary>
        public byte[] TimeStamp { get; set; }
        public bool Mailen { get; set; }
        public string Adres2 { get; set; }
        public string Aanhef { get; set; }
        public string Voornaam { get; set; }
        public string Achternaam { get; set; }
        public string Tussenvoegsel { get; set; }
        public string Bedrijfsnaam { get; set; }
        /// <summary>
        /// This Alert is a string on the customer row, unrelated in type to the Alert model class.
        /// </summary>
        public string Alert { get; set; }
        public string Straat { get; set; }
        public string Huisnummer { get; set; }
        public string HuisnummerToevoeging { get; set; }
        public DateTime? CreatedOn { get; set; }
        /// <summary>
        /// A nullable bool, so a row can leave it unset, unlike Mailen and NeedsPersonalData.
        /// </summary>
        public bool? OmzetEigenaarTonen { get; set; }
        public bool NeedsPersonalData { get; set; }
        public string ExternalBookkeepingId { get; set; }
        /// <summary>
        /// Vrijveld1 to Vrijveld5 are five free text fields with no fixed meaning in this class.
        /// </summary>
        public string Vrijveld1 { get; set; }
        public string Vrijveld2 { get; set; }
        public string Vrijveld3 { get; set; }
        public string Vrijveld4 { get; set; }
        public string Vrijveld5 { get; set; }
        public string Password { get; set; }
        public int? ParkID { get; set; }
        public string ExternID { get; set; }
        public string Openid { get; set; }
        public bool EmailVerified { get; set; }
        public string EmailVerificationCode { get; set; }
        /// <summary>
        /// A single string, so splitting it into separate names is left to whoever reads it.
        /// </summary>
        public string Accommodatie { get; set; }
    }
}
