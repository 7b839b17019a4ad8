/*
 * Report copy of a customer. KlantPlaceholder carries flat address, contact, bank and language
 * fields, and KlantPlaceholderHelper.LoadKlant fills it from a data-layer Klant. While loading it
 * resolves the language, the country name in the customer's language and the owner flag.
 * PostcodePlaats is computed on each read, not stored.
 */
using System.Collections.Generic;

namespace Garrofen.Business.Interfaces.Models.Reports
{
    public class KlantPlaceholder
    {
        public string Iban { get; set; }
        public string Bic { get; set; }
        public bool IsEigenaar { get; set; }
        public decimal? Korting { get; set; }
        public string Landcode { get; set; }
        public string Vrijveld1 { get; set; }
        public string Vrijveld2 { get; set; }
        public string Vrijveld3 { get; set; }
        public string Vrijveld4 { get; set; }
        public string Vrijveld5 { get; set; }
        public string LandcodeTweeLetterig { get; set; }
        public string HuisnummerToevoeging { get; set; }
        public string Straat { get; set; }
        public string Huisnummer { get; set; }
        public int Id { get; set; }
        public string Adres2 { get; set; }
        public string Wachtwoord { get; set; }
        public string Contactpersoon { get; set; }
        public string Adres { get; set; }
        public string Postcode { get; set; }
        public string Woonplaats { get; set; }
        public string Taal { get; set; }
        public string Land { get; set; }
        public string BankrekeningNummer { get; set; }
        public string NaamRekeninghouder { get; set; }
        public string Code { get; set; }
        public string TelefoonThuis { get; set; }
        public string TelefoonMobiel { get; set; }
        public string Fax { get; set; }
        public string Email { get; set; }
        public string Btwnr { get; set; }
        public string Memo { get; set; }
        public string Aanhef { get; set; }
        public string Voornaam { get; set; }
        public string Tussenvoegsel { get; set; }
        public string Achternaam { get; set; }
        public string Bedrijfsnaam { get; set; }

        /// <summary>
        /// Joins postcode and place with one space; string.Format turns null parts into empty text,
        /// so when both are null the result is a single space.
        /// </summary>
        public string PostcodePlaats
        {
            get
            {
                return string.Format("{0} {1}", Postcode, Woonplaats);
            }
        }

        /// <summary>
        /// Starts empty, and LoadKlant does not fill it, so it stays empty unless a caller adds
        /// accommodations.
        /// </summary>
        public List<AccommodatiePlaceholderWithoutEigenaar> Accommodaties { get; set; } = new List<AccommodatiePlaceholderWithoutEigenaar>();

        public string Email2 { get; set; }
        public string Openid { get; set; }
        public int LandId { get; set; }
        public string Taalcode { get; set; }
    }

    public class KlantPlaceholderHelper
    {
        /// <summary>
        /// Returns null for a null klant. Email2, Openid, LandId and Memo are not set here and keep
        /// their defaults; Taal and Taalcode stay null when Taal1 is null.
        /// </summary>
        public static KlantPlaceholder LoadKlant(Garrofen.Data.Models.Klant klant)
        {
            if (klant == null)
                return null;
            KlantPlaceholder result = new KlantPlaceholder();

            result.Contactpersoon = klant.Contactpersoon;
            result.Straat = klant.Straat;
            result.Huisnummer = klant.Huisnummer;
            result.HuisnummerToevoeging = klant.HuisnummerToevoeging;
            result.Adres = klant.Adres;
            result.Adres2 = klant.Adres2;
            result.BankrekeningNummer = klant.Bankrekeningnummer;
            result.Btwnr = klant.Btwnr;
            result.Code = klant.Code;
            result.Email = klant.Email;
            result.Fax = klant.Fax;
            result.Iban = klant.IBAN;
            result.Bic = klant.BIC;
            result.Voornaam = klant.Voornaam;
            result.Aanhef = klant.Aanhef;
            result.Tussenvoegsel = klant.Tussenvoegsel;
            result.Achternaam = klant.Achternaam;
            result.Bedrijfsnaam = klant.Bedrijfsnaam;
            result.Vrijveld1 = klant.Vrijveld1;
            result.Vrijveld2 = klant.Vrijveld2;
            result.Vrijveld3 = klant.Vrijveld3;
            result.Vrijveld4 = klant.Vrijveld4;
            result.Vrijveld5 = klant.Vrijveld5;

            // A null KlantType becomes 0 before the enum comparison, so a customer without a type
            // counts as owner only if Eigenaar has the value 0.
            result.IsEigenaar = ((Data.Models.KlantType)klant.KlantType.GetValueOrDefault() == Data.Models.KlantType.Eigenaar);
            result.Korting = klant.KortingEigengebruik;

            if (klant.Taal1 != null)
            {
                result.Taal = klant.Taal1.Omschrijving;
                result.Taalcode = klant.Taal1.Code;
            }
            var landen = klant.Land1;
            // Land starts as the base country name and is replaced by each LandOmschrijving whose
            // Taal equals the customer's Taal. If several match, the last one wins; with no match
            // the base name stays.
            if (landen != null)
            {
                result.Land = landen.Landnaam;
                foreach (var oms in landen.LandOmschrijving)
                {
                    if (oms.Taal == klant.Taal)
                    {
                        result.Land = oms.Omschrijving;
                    }
                }

                result.Landcode = landen.Landcode;
                result.LandcodeTweeLetterig = landen.LandcodeTweeLetterig;
            }

            result.NaamRekeninghouder = klant.NaamRekeninghouder;
            result.Postcode = klant.Postcode;
            result.TelefoonMobiel = klant.TelefoonMobiel;
            result.TelefoonThuis = klant.TelefoonThuis;
            result.Wachtwoord = klant.Wachtwoord;
            // A blank or whitespace-only home phone takes the mobile number, so the report still
            // shows a number; if both are blank, the blank mobile value is copied.
            if(string.IsNullOrWhiteSpace(result.TelefoonThuis))
            {
                result.TelefoonThuis = result.TelefoonMobiel;
            }
            result.Woonplaats = klant.Woonplaats;
            result.Id = klant.ID;

            return result;
        }
    }
}
