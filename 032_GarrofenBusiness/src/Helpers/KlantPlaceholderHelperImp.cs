/*
 * Copies a customer record onto a report placeholder so templates can show customer data.
 * LoadKlant writes into the placeholder it is given and returns that same object, or returns it
 * unchanged when there is no customer. Linked language and country records are read only when
 * present, and the memo goes through the supplied document helper. Dispose does nothing.
 */
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Data.Models;

namespace Garrofen.Business.Helpers
{
    public class KlantPlaceholderHelperImp : IKlantPlaceholderHelper
    {
        public void Dispose()
        {

        }

        /// <summary>
        /// The caller's placeholder is changed in place and also returned, so no new object is
        /// built. When a customer is given, helper must be non-null because the memo conversion
        /// calls it.
        /// </summary>
        public KlantPlaceholder LoadKlant(KlantPlaceholder basePlaceholder, Klant klantToApply, IRichEditDocumentServerHelper helper)
        {
            // With no customer, every field keeps whatever value the placeholder already held.
            if (klantToApply == null)
            {
                return basePlaceholder;
            }

            basePlaceholder.Contactpersoon = klantToApply.Contactpersoon;
            basePlaceholder.Straat = klantToApply.Straat;
            basePlaceholder.Huisnummer = klantToApply.Huisnummer;
            basePlaceholder.HuisnummerToevoeging = klantToApply.HuisnummerToevoeging;
            basePlaceholder.Adres = klantToApply.Adres;
            basePlaceholder.Adres2 = klantToApply.Adres2;
            basePlaceholder.BankrekeningNummer = klantToApply.Bankrekeningnummer;
            basePlaceholder.Btwnr = klantToApply.Btwnr;
            basePlaceholder.Code = klantToApply.Code;
            basePlaceholder.Email = klantToApply.Email;
            basePlaceholder.Email2 = klantToApply.Email2;
            basePlaceholder.Openid = klantToApply.Openid;
            basePlaceholder.Fax = klantToApply.Fax;
            basePlaceholder.Iban = klantToApply.IBAN;
            basePlaceholder.Bic = klantToApply.BIC;
            basePlaceholder.Voornaam = klantToApply.Voornaam;
            basePlaceholder.Aanhef = klantToApply.Aanhef;
            basePlaceholder.Tussenvoegsel = klantToApply.Tussenvoegsel;
            basePlaceholder.Achternaam = klantToApply.Achternaam;
            basePlaceholder.Bedrijfsnaam = klantToApply.Bedrijfsnaam;
            basePlaceholder.Vrijveld1 = klantToApply.Vrijveld1;
            basePlaceholder.Vrijveld2 = klantToApply.Vrijveld2;
            basePlaceholder.Vrijveld3 = klantToApply.Vrijveld3;
            basePlaceholder.Vrijveld4 = klantToApply.Vrijveld4;
            basePlaceholder.Vrijveld5 = klantToApply.Vrijveld5;
            // Only KlantType 1 counts as owner; 0 or any other value gives false.
            basePlaceholder.IsEigenaar = klantToApply.KlantType == 1;
            basePlaceholder.Korting = klantToApply.KortingEigengebruik;
            // Without a linked language, Taal and Taalcode keep their earlier values.
            if (klantToApply.Taal1 != null)
            {
                basePlaceholder.Taal = klantToApply.Taal1.Omschrijving;
                basePlaceholder.Taalcode = klantToApply.Taal1.Code;
            }

            var klantland = klantToApply.Land1;
            // Without a linked country, all country fields keep their earlier values.
            if (klantland != null)
            {
                basePlaceholder.Land = klantland.Landnaam;
                basePlaceholder.LandId = klantland.ID;
                basePlaceholder.Landcode = klantland.Landcode;
                basePlaceholder.LandcodeTweeLetterig = klantland.LandcodeTweeLetterig;
                // Replaces Landnaam with the description whose Taal equals the customer's Taal. If
                // several match, the last one wins; if none match, Landnaam stays.
                foreach (var item in klantland.LandOmschrijving)
                {
                    if (item.Taal == klantToApply.Taal)
                    {
                        basePlaceholder.Land = item.Omschrijving;
                    }
                }
            }


            // The memo is stored as RTF and is turned into readable text through the helper.
            basePlaceholder.Memo = helper.ConvertRTFToReadableText(klantToApply.Memo);
            basePlaceholder.NaamRekeninghouder = klantToApply.NaamRekeninghouder;
            basePlaceholder.Postcode = klantToApply.Postcode;
            basePlaceholder.TelefoonMobiel = klantToApply.TelefoonMobiel;
            basePlaceholder.TelefoonThuis = klantToApply.TelefoonThuis;
            basePlaceholder.Wachtwoord = klantToApply.Wachtwoord;

            // A home number that is empty or whitespace falls back to the mobile number; a home
            // number of " " thus shows the mobile number.
            if (string.IsNullOrWhiteSpace(basePlaceholder.TelefoonThuis))
            {
                basePlaceholder.TelefoonThuis = basePlaceholder.TelefoonMobiel;
            }
            basePlaceholder.Woonplaats = klantToApply.Woonplaats;
            basePlaceholder.Id = klantToApply.ID;

            return basePlaceholder;
        }
    }
}
