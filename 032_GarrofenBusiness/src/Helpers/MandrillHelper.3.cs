/*
 * Turns one ReserveringPlaceholder into a single flat anonymous object. Plain fields keep their
 * own names, while the customer, invoice customer and first and second accommodation fields get
 * the prefixes klant_, klantFactuur_, eersteAccommodatie_ and tweedeAccommodatie_. Payments,
 * travellers and reservation lines become lists of small anonymous objects. Every amount and date
 * is turned into a string with the culture named by the customer's Taalcode, and each date is
 * given in several standard .NET patterns so a reader can pick one by property name. Besides its
 * argument, the only state it reads is the _instelling field of this partial class.
 */
using Garrofen.Business.Exceptions;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Data.Interfaces;
using ServiceStack.Text;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Data.Models;
using FluentValidation;
using Mandrill;


namespace Garrofen.Business.Helpers
{
    public partial class MandrillHelper : IMandrillHelper
    {
        /// <summary>
        /// Builds the flat view in three steps: it makes one CultureInfo, reads every value into a
        /// local whose name becomes the output property name, and then gathers all locals into one
        /// anonymous object. The return type is object because an anonymous type cannot be named in
        /// a signature, so a caller can only get at the properties by name, through dynamic,
        /// reflection or a serializer. Preconditions: placeholder, placeholder.Klant,
        /// placeholder.FactuurKlant and the three collections must be non-null, and _instelling
        /// must be set.
        /// </summary>
        private object GetDynamicReserveringPlaceholder(ReserveringPlaceholder placeholder)
        {
            // One CultureInfo is built here and shared by every ToString below, so all amounts and
            // dates in the result use the same language conventions. Taalcode must be a culture
            // name .NET accepts: a null value throws ArgumentNullException and an unknown name
            // throws CultureNotFoundException, both before any value is read. With "nl-NL" an
            // amount of 1234.5 under "N2" gives "1.234,50", and with "en-US" it gives "1,234.50".
            CultureInfo
                formatProvide = new CultureInfo(placeholder.Klant.Taalcode); ; //gebruik om correcte weergave van landinstelling om e.g. te kunnen werken met '.' en ',' bij bedragen uit DB.

            // The customer's first name is read here, apart from the other klant_ values further
            // down. Only the klant_ name of the local affects the result, not where it sits in
            // this list.
            var klant_Voornaam = placeholder.Klant.Voornaam;
            // This is the only value that does not come from placeholder. It is read from the
            // class field _instelling, which must be non-null when this method runs.
            var Instelling_Naam = _instelling.Naam;
            // From here through HcontrolPin, most values pass through unchanged with their own
            // types and names. The exception is the four Btw amounts, which are formatted. No
            // culture is applied to the unchanged values here, so strings stay as stored and
            // numbers or booleans keep their runtime type in the result.
            var Vrijveld1 = placeholder.Vrijveld1;
            var Vrijveld2 = placeholder.Vrijveld2;
            var Vrijveld3 = placeholder.Vrijveld3;
            var Vrijveld4 = placeholder.Vrijveld4;
            var Vrijveld5 = placeholder.Vrijveld5;
            var GevondenVia = placeholder.GevondenVia;
            var Id = placeholder.Id;
            // The four VAT amounts are nullable. The ?. operator turns a missing amount into a
            // null property, not "0.00", so a reader can tell "no value" apart from zero. A
            // present value gets two decimals in the customer's culture, for example 21 becomes
            // "21,00" under nl-NL.
            var BtwNul = placeholder.BtwNul?.ToString("N2", formatProvide);
            var BtwLaag = placeholder.BtwLaag?.ToString("N2", formatProvide);
            var BtwHoog = placeholder.BtwHoog?.ToString("N2", formatProvide);
            var BtwOverig = placeholder.BtwOverig?.ToString("N2", formatProvide);
            var Housekeeping1 = placeholder.Housekeeping1;
            var Housekeeping2 = placeholder.Housekeeping2;
            var Housekeeping3 = placeholder.Housekeeping3;
            var Housekeeping4 = placeholder.Housekeeping4;
            var Housekeeping5 = placeholder.Housekeeping5;
            var HousekeepingText = placeholder.HousekeepingText;
            var HousekeepingText2 = placeholder.HousekeepingText2;
            var HousekeepingText3 = placeholder.HousekeepingText3;
            var HousekeepingText4 = placeholder.HousekeepingText4;
            var HousekeepingText5 = placeholder.HousekeepingText5;
            var Status = placeholder.Status;
            var Bron = placeholder.Bron;
            var KlantportaalUrl = placeholder.KlantportaalUrl;
            var BetaalUrlAanbetaling = placeholder.BetaalUrlAanbetaling;
            var BetaalUrlRestbetaling = placeholder.BetaalUrlRestbetaling;
            var BetaalUrlOpenstaand = placeholder.BetaalUrlOpenstaand;
            var BetaalUrlOnArrival = placeholder.BetaalUrlOnArrival;
            var ExternReserveringnummer = placeholder.ExternReserveringnummer;
            var Touroperator = placeholder.Touroperator;
            var NoodNaam = placeholder.NoodNaam;
            var NoodNummer = placeholder.NoodNummer;
            var HcontrolPin = placeholder.HcontrolPin;
            // The expected and actual check-in and check-out values, and the check-in flag, are
            // passed on as they are with no culture formatting. How they show up depends on
            // whatever consumes the returned object.
            var ExpectedCheckinTijd = placeholder.ExpectedCheckinTijd;
            var ExpectedCheckoutTijd = placeholder.ExpectedCheckoutTijd;
            var Ingechecked = placeholder.Ingechecked;
            var CheckinTijd = placeholder.CheckinTijd;
            var CheckoutTijd = placeholder.CheckoutTijd;
            // The head counts per age group and the pet count are passed on unformatted. A count
            // of 2 stays the number 2 rather than becoming "2,00", unlike the line-level Aantal
            // further down.
            var AantalKind = placeholder.AantalKind;
            var AantalJongeren = placeholder.AantalJongeren;
            var AantalBaby = placeholder.AantalBaby;
            var AantalVolwassen = placeholder.AantalVolwassen;
            var AantalSenior = placeholder.AantalSenior;
            var AantalHuisdier = placeholder.AantalHuisdier;
            // The arrival date is not nullable, so all six patterns always produce a string: d
            // short date, D long date, f long date with short time, F long date with long time, g
            // short date with short time, G short date with long time. Each suffix in the property
            // name matches the .NET format letter, so adding a pattern means adding a local and a
            // matching entry in the returned object.
            var Aankomstdatum_d = placeholder.Aankomstdatum.ToString("d", formatProvide);
            var Aankomstdatum_D = placeholder.Aankomstdatum.ToString("D", formatProvide);
            var Aankomstdatum_f = placeholder.Aankomstdatum.ToString("f", formatProvide);
            var Aankomstdatum_F = placeholder.Aankomstdatum.ToString("F", formatProvide);
            var Aankomstdatum_g = placeholder.Aankomstdatum.ToString("g", formatProvide);
            var Aankomstdatum_G = placeholder.Aankomstdatum.ToString("G", formatProvide);
            // The departure date is given in the same six patterns as arrival. These strings also
            // serve as the fallback for travellers and reservation lines below, which compute the
            // same format again rather than reusing these locals.
            var Vertrekdatum_d = placeholder.Vertrekdatum.ToString("d", formatProvide);
            var Vertrekdatum_D = placeholder.Vertrekdatum.ToString("D", formatProvide);
            var Vertrekdatum_f = placeholder.Vertrekdatum.ToString("f", formatProvide);
            var Vertrekdatum_F = placeholder.Vertrekdatum.ToString("F", formatProvide);
            var Vertrekdatum_g = placeholder.Vertrekdatum.ToString("g", formatProvide);
            var Vertrekdatum_G = placeholder.Vertrekdatum.ToString("G", formatProvide);
            // From here through Datum, the dates are nullable and only the short (d) and long (D)
            // patterns are produced. A missing date gives null for both properties, not an empty
            // string.
            var ReserveringDatum_d = placeholder.ReserveringDatum?.ToString("d", formatProvide);
            var ReserveringDatum_D = placeholder.ReserveringDatum?.ToString("D", formatProvide);
            var OptieVervalDatum_d = placeholder.OptieVervalDatum?.ToString("d", formatProvide);
            var OptieVervalDatum_D = placeholder.OptieVervalDatum?.ToString("D", formatProvide);
            var BevestigingDatum_d = placeholder.BevestigingDatum?.ToString("d", formatProvide);
            var BevestigingDatum_D = placeholder.BevestigingDatum?.ToString("D", formatProvide);
            var FactuurDatum_d = placeholder.FactuurDatum?.ToString("d", formatProvide);
            var FactuurDatum_D = placeholder.FactuurDatum?.ToString("D", formatProvide);
            var Annuleerdatum_d = placeholder.Annuleerdatum?.ToString("d", formatProvide);
            var Annuleerdatum_D = placeholder.Annuleerdatum?.ToString("D", formatProvide);
            var AanbetalingDatum_d = placeholder.AanbetalingDatum?.ToString("d", formatProvide);
            var AanbetalingDatum_D = placeholder.AanbetalingDatum?.ToString("D", formatProvide);
            var RestBetalingDatum_d = placeholder.RestBetalingDatum?.ToString("d", formatProvide);
            var RestBetalingDatum_D = placeholder.RestBetalingDatum?.ToString("D", formatProvide);
            var Datum_d = placeholder.Datum?.ToString("d", formatProvide);
            var Datum_D = placeholder.Datum?.ToString("D", formatProvide);
            // The reservation and invoice numbers, including the prefixed invoice number, are
            // passed on as stored with no formatting.
            var Reserveringnummer = placeholder.Reserveringnummer;
            var InvoicenumberWithPrefix = placeholder.InvoicenumberWithPrefix;
            var Factuurnummer = placeholder.Factuurnummer;
            // These totals and payment amounts are not nullable, so each one always becomes a
            // two-decimal string in the customer's culture. A zero balance shows as "0,00" under
            // nl-NL rather than null, which is different from the nullable VAT amounts above.
            var TotaalInclusiefBtw = placeholder.TotaalInclusiefBtw.ToString("N2", formatProvide);
            var TotaalExclusiefBtw = placeholder.TotaalExclusiefBtw.ToString("N2", formatProvide);
            var Betaald = placeholder.Betaald.ToString("N2", formatProvide);
            var Openstaand = placeholder.Openstaand.ToString("N2", formatProvide);
            // The deposit percentage is passed on in its own type and is not turned into a culture
            // string like the amounts around it, so no "N2" formatting applies to it.
            var AanbetalingsPercentage = placeholder.AanbetalingsPercentage;
            var AanbetalingBedrag = placeholder.AanbetalingBedrag.ToString("N2", formatProvide);
            var RestBetalingBedrag = placeholder.RestBetalingBedrag.ToString("N2", formatProvide);
            var PayOnArrival = placeholder.PayOnArrival.ToString("N2", formatProvide);
            // The arrival and departure times, the label text and the cancellation reason are
            // passed on unformatted.
            var AankomstTijd = placeholder.AankomstTijd;
            var VertrekTijd = placeholder.VertrekTijd;
            var LabelTekst = placeholder.LabelTekst;
            var CancellationReason = placeholder.CancellationReason;
            // From here through Email2, the customer's fields get the klant_ prefix. Klant is read
            // without ?., so a reservation with no customer fails with a NullReferenceException;
            // it would already have failed earlier when the culture was built from Klant.Taalcode.
            // Korting, IsEigenaar and the other non-string fields are not formatted.
            var klant_Contactpersoon = placeholder.Klant.Contactpersoon;
            var klant_Adres = placeholder.Klant.Adres;
            var klant_Postcode = placeholder.Klant.Postcode;
            var klant_Woonplaats = placeholder.Klant.Woonplaats;
            var klant_Iban = placeholder.Klant.Iban;
            var klant_Bic = placeholder.Klant.Bic;
            var klant_IsEigenaar = placeholder.Klant.IsEigenaar;
            var klant_Korting = placeholder.Klant.Korting;
            var klant_Landcode = placeholder.Klant.Landcode;
            var klant_Vrijveld1 = placeholder.Klant.Vrijveld1;
            var klant_Vrijveld2 = placeholder.Klant.Vrijveld2;
            var klant_Vrijveld3 = placeholder.Klant.Vrijveld3;
            var klant_Vrijveld4 = placeholder.Klant.Vrijveld4;
            var klant_Vrijveld5 = placeholder.Klant.Vrijveld5;
            var klant_LandcodeTweeLetterig = placeholder.Klant.LandcodeTweeLetterig;
            var klant_HuisnummerToevoeging = placeholder.Klant.HuisnummerToevoeging;
            var klant_Straat = placeholder.Klant.Straat;
            var klant_Huisnummer = placeholder.Klant.Huisnummer;
            var klant_Adres2 = placeholder.Klant.Adres2;
            var klant_Taal = placeholder.Klant.Taal;
            var klant_Land = placeholder.Klant.Land;
            var klant_NaamRekeninghouder = placeholder.Klant.NaamRekeninghouder;
            var klant_Code = placeholder.Klant.Code;
            var klant_TelefoonThuis = placeholder.Klant.TelefoonThuis;
            var klant_TelefoonMobiel = placeholder.Klant.TelefoonMobiel;
            var klant_Fax = placeholder.Klant.Fax;
            var klant_Email = placeholder.Klant.Email;
            var klant_Btwnr = placeholder.Klant.Btwnr;
            var klant_Aanhef = placeholder.Klant.Aanhef;
            var klant_Tussenvoegsel = placeholder.Klant.Tussenvoegsel;
            var klant_Achternaam = placeholder.Klant.Achternaam;
            var klant_Bedrijfsnaam = placeholder.Klant.Bedrijfsnaam;
            var klant_PostcodePlaats = placeholder.Klant.PostcodePlaats;
            var klant_Email2 = placeholder.Klant.Email2;


            // The invoice customer is flattened the same way with the klantFactuur_ prefix. Here
            // Voornaam sits inside the block, while for klant it is read at the top. FactuurKlant
            // is read without ?., so it must be set even when it is the same party as Klant; a
            // null FactuurKlant throws at this line.
            var klantFactuur_Contactpersoon = placeholder.FactuurKlant.Contactpersoon;
            var klantFactuur_Adres = placeholder.FactuurKlant.Adres;
            var klantFactuur_Postcode = placeholder.FactuurKlant.Postcode;
            var klantFactuur_Woonplaats = placeholder.FactuurKlant.Woonplaats;
            var klantFactuur_Iban = placeholder.FactuurKlant.Iban;
            var klantFactuur_Bic = placeholder.FactuurKlant.Bic;
            var klantFactuur_IsEigenaar = placeholder.FactuurKlant.IsEigenaar;
            var klantFactuur_Korting = placeholder.FactuurKlant.Korting;
            var klantFactuur_Landcode = placeholder.FactuurKlant.Landcode;
            var klantFactuur_Vrijveld1 = placeholder.FactuurKlant.Vrijveld1;
            var klantFactuur_Vrijveld2 = placeholder.FactuurKlant.Vrijveld2;
            var klantFactuur_Vrijveld3 = placeholder.FactuurKlant.Vrijveld3;
            var klantFactuur_Vrijveld4 = placeholder.FactuurKlant.Vrijveld4;
            var klantFactuur_Vrijveld5 = placeholder.FactuurKlant.Vrijveld5;
            var klantFactuur_LandcodeTweeLetterig = placeholder.FactuurKlant.LandcodeTweeLetterig;
            var klantFactuur_HuisnummerToevoeging = placeholder.FactuurKlant.HuisnummerToevoeging;
            var klantFactuur_Straat = placeholder.FactuurKlant.Straat;
            var klantFactuur_Huisnummer = placeholder.FactuurKlant.Huisnummer;
            var klantFactuur_Adres2 = placeholder.FactuurKlant.Adres2;
            var klantFactuur_Taal = placeholder.FactuurKlant.Taal;
            var klantFactuur_Land = placeholder.FactuurKlant.Land;
            var klantFactuur_NaamRekeninghouder = placeholder.FactuurKlant.NaamRekeninghouder;
            var klantFactuur_Code = placeholder.FactuurKlant.Code;
            var klantFactuur_TelefoonThuis = placeholder.FactuurKlant.TelefoonThuis;
            var klantFactuur_TelefoonMobiel = placeholder.FactuurKlant.TelefoonMobiel;
            var klantFactuur_Fax = placeholder.FactuurKlant.Fax;
            var klantFactuur_Email = placeholder.FactuurKlant.Email;
            var klantFactuur_Btwnr = placeholder.FactuurKlant.Btwnr;
            var klantFactuur_Aanhef = placeholder.FactuurKlant.Aanhef;
            var klantFactuur_Voornaam = placeholder.FactuurKlant.Voornaam;
            var klantFactuur_Tussenvoegsel = placeholder.FactuurKlant.Tussenvoegsel;
            var klantFactuur_Achternaam = placeholder.FactuurKlant.Achternaam;
            var klantFactuur_Bedrijfsnaam = placeholder.FactuurKlant.Bedrijfsnaam;
            var klantFactuur_PostcodePlaats = placeholder.FactuurKlant.PostcodePlaats;
            var klantFactuur_Email2 = placeholder.FactuurKlant.Email2;



            // The first accommodation is optional. Every read uses ?., so when EersteAccommodatie
            // is null all eersteAccommodatie_ properties are null instead of the method throwing.
            // Any value-type member, such as a count or a flag, becomes its nullable form in the
            // result because of the ?. operator.
            var eersteAccommodatie_Naam = placeholder.EersteAccommodatie?.Naam;
            var eersteAccommodatie_Slaapplaatsen = placeholder.EersteAccommodatie?.Slaapplaatsen;
            var eersteAccommodatie_MinAantalPersonen = placeholder.EersteAccommodatie?.MinAantalPersonen;
            var eersteAccommodatie_HuisdierenToegestaan = placeholder.EersteAccommodatie?.HuisdierenToegestaan;
            var eersteAccommodatie_Adres = placeholder.EersteAccommodatie?.Adres;
            var eersteAccommodatie_UrlWebsite = placeholder.EersteAccommodatie?.UrlWebsite;
            var eersteAccommodatie_Postcode = placeholder.EersteAccommodatie?.Postcode;
            var eersteAccommodatie_Plaats = placeholder.EersteAccommodatie?.Plaats;
            var eersteAccommodatie_Omschrijving = placeholder.EersteAccommodatie?.Omschrijving;
            var eersteAccommodatie_Vrijveld1 = placeholder.EersteAccommodatie?.Vrijveld1;
            var eersteAccommodatie_Vrijveld2 = placeholder.EersteAccommodatie?.Vrijveld2;
            var eersteAccommodatie_Vrijveld3 = placeholder.EersteAccommodatie?.Vrijveld3;
            var eersteAccommodatie_Vrijveld4 = placeholder.EersteAccommodatie?.Vrijveld4;
            var eersteAccommodatie_Vrijveld5 = placeholder.EersteAccommodatie?.Vrijveld5;
            var eersteAccommodatie_ReservationGroup = placeholder.EersteAccommodatie?.ReservationGroup;
            var eersteAccommodatie_KorteOmschrijving = placeholder.EersteAccommodatie?.KorteOmschrijving;
            var eersteAccommodatie_OnlineOmschrijving = placeholder.EersteAccommodatie?.OnlineOmschrijving;
            var eersteAccommodatie_Titel1 = placeholder.EersteAccommodatie?.Titel1;
            var eersteAccommodatie_Titel2 = placeholder.EersteAccommodatie?.Titel2;
            var eersteAccommodatie_Titel3 = placeholder.EersteAccommodatie?.Titel3;
            var eersteAccommodatie_Omschrijving1 = placeholder.EersteAccommodatie?.Omschrijving1;
            var eersteAccommodatie_Omschrijving2 = placeholder.EersteAccommodatie?.Omschrijving2;
            var eersteAccommodatie_Omschrijving3 = placeholder.EersteAccommodatie?.Omschrijving3;
            var eersteAccommodatie_Code = placeholder.EersteAccommodatie?.Code;
            // The six image fields are copied in whatever form the model holds them. This method
            // builds or checks no paths or sizes.
            var eersteAccommodatie_AccommodatieAfbeelding1400 = placeholder.EersteAccommodatie?.AccommodatieAfbeelding1400;
            var eersteAccommodatie_AccommodatieAfbeelding800 = placeholder.EersteAccommodatie?.AccommodatieAfbeelding800;
            var eersteAccommodatie_AccommodatieAfbeelding200 = placeholder.EersteAccommodatie?.AccommodatieAfbeelding200;
            var eersteAccommodatie_AccommodatieAfbeeldingSmall = placeholder.EersteAccommodatie?.AccommodatieAfbeeldingSmall;
            var eersteAccommodatie_AccommodatieAfbeeldingMedium = placeholder.EersteAccommodatie?.AccommodatieAfbeeldingMedium;
            var eersteAccommodatie_AccommodatieAfbeeldingLarge = placeholder.EersteAccommodatie?.AccommodatieAfbeeldingLarge;

            // The second accommodation follows the exact same shape and null rule as the first,
            // with the tweedeAccommodatie_ prefix. A reservation with one accommodation therefore
            // gives a full set of null tweedeAccommodatie_ properties rather than leaving them
            // out.
            var tweedeAccommodatie_Naam = placeholder.TweedeAccommodatie?.Naam;
            var tweedeAccommodatie_Slaapplaatsen = placeholder.TweedeAccommodatie?.Slaapplaatsen;
            var tweedeAccommodatie_MinAantalPersonen = placeholder.TweedeAccommodatie?.MinAantalPersonen;
            var tweedeAccommodatie_HuisdierenToegestaan = placeholder.TweedeAccommodatie?.HuisdierenToegestaan;
            var tweedeAccommodatie_Adres = placeholder.TweedeAccommodatie?.Adres;
            var tweedeAccommodatie_UrlWebsite = placeholder.TweedeAccommodatie?.UrlWebsite;
            var tweedeAccommodatie_Postcode = placeholder.TweedeAccommodatie?.Postcode;
            var tweedeAccommodatie_Plaats = placeholder.TweedeAccommodatie?.Plaats;
            var tweedeAccommodatie_Omschrijving = placeholder.TweedeAccommodatie?.Omschrijving;
            var tweedeAccommodatie_Vrijveld1 = placeholder.TweedeAccommodatie?.Vrijveld1;
            var tweedeAccommodatie_Vrijveld2 = placeholder.TweedeAccommodatie?.Vrijveld2;
            var tweedeAccommodatie_Vrijveld3 = placeholder.TweedeAccommodatie?.Vrijveld3;
            var tweedeAccommodatie_Vrijveld4 = placeholder.TweedeAccommodatie?.Vrijveld4;
            var tweedeAccommodatie_Vrijveld5 = placeholder.TweedeAccommodatie?.Vrijveld5;
            var tweedeAccommodatie_ReservationGroup = placeholder.TweedeAccommodatie?.ReservationGroup;
            var tweedeAccommodatie_KorteOmschrijving = placeholder.TweedeAccommodatie?.KorteOmschrijving;
            var tweedeAccommodatie_OnlineOmschrijving = placeholder.TweedeAccommodatie?.OnlineOmschrijving;
            var tweedeAccommodatie_Titel1 = placeholder.TweedeAccommodatie?.Titel1;
            var tweedeAccommodatie_Titel2 = placeholder.TweedeAccommodatie?.Titel2;
            var tweedeAccommodatie_Titel3 = placeholder.TweedeAccommodatie?.Titel3;
            var tweedeAccommodatie_Omschrijving1 = placeholder.TweedeAccommodatie?.Omschrijving1;
            var tweedeAccommodatie_Omschrijving2 = placeholder.TweedeAccommodatie?.Omschrijving2;
            var tweedeAccommodatie_Omschrijving3 = placeholder.TweedeAccommodatie?.Omschrijving3;
            var tweedeAccommodatie_Code = placeholder.TweedeAccommodatie?.Code;
            var tweedeAccommodatie_AccommodatieAfbeelding1400 = placeholder.TweedeAccommodatie?.AccommodatieAfbeelding1400;
            var tweedeAccommodatie_AccommodatieAfbeelding800 = placeholder.TweedeAccommodatie?.AccommodatieAfbeelding800;
            var tweedeAccommodatie_AccommodatieAfbeelding200 = placeholder.TweedeAccommodatie?.AccommodatieAfbeelding200;
            var tweedeAccommodatie_AccommodatieAfbeeldingSmall = placeholder.TweedeAccommodatie?.AccommodatieAfbeeldingSmall;
            var tweedeAccommodatie_AccommodatieAfbeeldingMedium = placeholder.TweedeAccommodatie?.AccommodatieAfbeeldingMedium;
            var tweedeAccommodatie_AccommodatieAfbeeldingLarge = placeholder.TweedeAccommodatie?.AccommodatieAfbeeldingLarge;

            // Each payment becomes an object with its amount as a two-decimal culture string, its
            // date in short and long form, and its reference and method passed through. ToList
            // runs the query now, while formatProvide is in scope, so the result holds finished
            // strings rather than a deferred query. A null Betalingen makes Select throw
            // ArgumentNullException, while an empty one gives an empty list.
            var betalingen = placeholder.Betalingen.Select(b => new { Bedrag = b.Bedrag.ToString("N2", formatProvide), Datum_d = b.Datum.ToString("d", formatProvide), Datum_D = b.Datum.ToString("D", formatProvide), Referentie = b.Referentie, Via = b.Via }).ToList();

            // Each traveller gets name, address fields and arrival and departure in the six
            // patterns. A traveller with no own Aankomst or Vertrek falls back through ?? to the
            // reservation's date in the same pattern, so every traveller always has all twelve
            // date strings. Geboortedatum has no fallback and is null when missing. As with
            // payments, ToList materializes the list now, and a null Reizigers throws.
            var reizigers = placeholder.Reizigers.Select(r => new { Naam = r.Naam, Aankomstdatum_d = r.Aankomst?.ToString("d", formatProvide) ?? placeholder.Aankomstdatum.ToString("d", formatProvide), Aankomstdatum_D = r.Aankomst?.ToString("D", formatProvide) ?? placeholder.Aankomstdatum.ToString("D", formatProvide), Aankomstdatum_f = r.Aankomst?.ToString("f", formatProvide) ?? placeholder.Aankomstdatum.ToString("f", formatProvide), Aankomstdatum_F = r.Aankomst?.ToString("F", formatProvide) ?? placeholder.Aankomstdatum.ToString("F", formatProvide), Aankomstdatum_g = r.Aankomst?.ToString("g", formatProvide) ?? placeholder.Aankomstdatum.ToString("g", formatProvide), Aankomstdatum_G = r.Aankomst?.ToString("G", formatProvide) ?? placeholder.Aankomstdatum.ToString("G", formatProvide), Vertrekdatum_d = r.Vertrek?.ToString("d", formatProvide) ?? placeholder.Vertrekdatum.ToString("d", formatProvide), Vertrekdatum_D = r.Vertrek?.ToString("D", formatProvide) ?? placeholder.Vertrekdatum.ToString("D", formatProvide), Vertrekdatum_f = r.Vertrek?.ToString("f", formatProvide) ?? placeholder.Vertrekdatum.ToString("f", formatProvide), Vertrekdatum_F = r.Vertrek?.ToString("F", formatProvide) ?? placeholder.Vertrekdatum.ToString("F", formatProvide), Vertrekdatum_g = r.Vertrek?.ToString("g", formatProvide) ?? placeholder.Vertrekdatum.ToString("g", formatProvide), Vertrekdatum_G = r.Vertrek?.ToString("G", formatProvide) ?? placeholder.Vertrekdatum.ToString("G", formatProvide), Woonplaats = r.Woonplaats, Adres = r.Adres, Postcode = r.Postcode, Geboortedatum_d = r.Geboortedatum?.ToString("d", formatProvide), Geboortedatum_D = r.Geboortedatum?.ToString("D", formatProvide) }).ToList();
            // Each reservation line gets both prices as culture strings, and the nullable Aantal
            // and Termijn are null when missing or otherwise two-decimal strings, so 3 becomes
            // "3,00" under nl-NL. A missing KostenVanaf falls back to the arrival date and a
            // missing KostenTotEnMet to the departure date, via GetValueOrDefault, before each of
            // the six patterns. Acties may be null and then stays null. Arrangement may be null,
            // which makes both of its fields null. Its Beschijving is published as Beschrijving.
            var reserveringregels = placeholder.ReserveringRegels.Select(r => new { Omschrijving = r.Omschrijving, PrijsInclusief = r.PrijsInclusief.ToString("N2", formatProvide), PrijsExclusief = r.PrijsExclusief.ToString("N2", formatProvide), Aantal = r.Aantal?.ToString("N2", formatProvide), Termijn = r.Termijn?.ToString("N2", formatProvide), KostenVanaf_d = r.KostenVanaf.GetValueOrDefault(placeholder.Aankomstdatum).ToString("d", formatProvide), KostenVanaf_D = r.KostenVanaf.GetValueOrDefault(placeholder.Aankomstdatum).ToString("D", formatProvide), KostenVanaf_f = r.KostenVanaf.GetValueOrDefault(placeholder.Aankomstdatum).ToString("f", formatProvide), KostenVanaf_F = r.KostenVanaf.GetValueOrDefault(placeholder.Aankomstdatum).ToString("F", formatProvide), KostenVanaf_g = r.KostenVanaf.GetValueOrDefault(placeholder.Aankomstdatum).ToString("g", formatProvide), KostenVanaf_G = r.KostenVanaf.GetValueOrDefault(placeholder.Aankomstdatum).ToString("G", formatProvide), KostenTotEnMet_d = r.KostenTotEnMet.GetValueOrDefault(placeholder.Vertrekdatum).ToString("d", formatProvide), KostenTotEnMet_D = r.KostenTotEnMet.GetValueOrDefault(placeholder.Vertrekdatum).ToString("D", formatProvide), KostenTotEnMet_f = r.KostenTotEnMet.GetValueOrDefault(placeholder.Vertrekdatum).ToString("f", formatProvide), KostenTotEnMet_F = r.KostenTotEnMet.GetValueOrDefault(placeholder.Vertrekdatum).ToString("F", formatProvide), KostenTotEnMet_g = r.KostenTotEnMet.GetValueOrDefault(placeholder.Vertrekdatum).ToString("g", formatProvide), KostenTotEnMet_G = r.KostenTotEnMet.GetValueOrDefault(placeholder.Vertrekdatum).ToString("G", formatProvide), Acties = r.Acties?.Select(a => new { Omschrijving = a.Omschrijving, Bedragkorting = a.Bedragkorting.ToString("N2", formatProvide) }).ToList(), Beschrijving = r.Arrangement?.Beschijving, OmschrijvingArrangement = r.Arrangement?.Omschrijving }).ToList();


            // The anonymous type takes each property name from its local variable, so renaming a
            // local here or above silently renames the property a consumer looks up. Nothing here
            // removes nulls, so every property is always present, with a null value when its
            // source was missing. Adding a field needs both a local and an entry in this list.
            return new
            {
                klant_Voornaam,
                Instelling_Naam,
                Vrijveld1,
                Vrijveld2,
                Vrijveld3,
                Vrijveld4,
                Vrijveld5,
                GevondenVia,
                Id,
                BtwNul,
                BtwLaag,
                BtwHoog,
                BtwOverig,
                Housekeeping1,
                Housekeeping2,
                Housekeeping3,
                Housekeeping4,
                Housekeeping5,
                HousekeepingText,
                HousekeepingText2,
                HousekeepingText3,
                HousekeepingText4,
                HousekeepingText5,
                Status,
                Bron,
                KlantportaalUrl,
                BetaalUrlAanbetaling,
                BetaalUrlRestbetaling,
                BetaalUrlOpenstaand,
                BetaalUrlOnArrival,
                ExternReserveringnummer,
                Touroperator,
                NoodNaam,
                NoodNummer,
                HcontrolPin,
                ExpectedCheckinTijd,
                ExpectedCheckoutTijd,
                Ingechecked,
                CheckinTijd,
                CheckoutTijd,
                AantalKind,
                AantalJongeren,
                AantalBaby,
                AantalVolwassen,
                AantalSenior,
                AantalHuisdier,
                Aankomstdatum_d,
                Aankomstdatum_D,
                Aankomstdatum_f,
                Aankomstdatum_F,
                Aankomstdatum_g,
                Aankomstdatum_G,
                Vertrekdatum_d,
                Vertrekdatum_D,
                Vertrekdatum_f,
                Vertrekdatum_F,
                Vertrekdatum_g,
                Vertrekdatum_G,
                ReserveringDatum_d,
                ReserveringDatum_D,
                OptieVervalDatum_d,
                OptieVervalDatum_D,
                BevestigingDatum_d,
                BevestigingDatum_D,
                FactuurDatum_d,
                FactuurDatum_D,
                Annuleerdatum_d,
                Annuleerdatum_D,
                AanbetalingDatum_d,
                AanbetalingDatum_D,
                RestBetalingDatum_d,
                RestBetalingDatum_D,
                Datum_d,
                Datum_D,
                Reserveringnummer,
                InvoicenumberWithPrefix,
                Factuurnummer,
                TotaalInclusiefBtw,
                TotaalExclusiefBtw,
                Betaald,
                Openstaand,
                AanbetalingsPercentage,
                AanbetalingBedrag,
                RestBetalingBedrag,
                PayOnArrival,
                AankomstTijd,
                VertrekTijd,
                LabelTekst,
                CancellationReason,
                klant_Contactpersoon,
                klant_Adres,
                klant_Postcode,
                klant_Woonplaats,
                klant_Iban,
                klant_Bic,
                klant_IsEigenaar,
                klant_Korting,
                klant_Landcode,
                klant_Vrijveld1,
                klant_Vrijveld2,
                klant_Vrijveld3,
                klant_Vrijveld4,
                klant_Vrijveld5,
                klant_LandcodeTweeLetterig,
                klant_HuisnummerToevoeging,
                klant_Straat,
                klant_Huisnummer,
                klant_Adres2,
                klant_Taal,
                klant_Land,
                klant_NaamRekeninghouder,
                klant_Code,
                klant_TelefoonThuis,
                klant_TelefoonMobiel,
                klant_Fax,
                klant_Email,
                klant_Btwnr,
                klant_Aanhef,
                klant_Tussenvoegsel,
                klant_Achternaam,
                klant_Bedrijfsnaam,
                klant_PostcodePlaats,
                klant_Email2,
                klantFactuur_Contactpersoon,
                klantFactuur_Adres,
                klantFactuur_Postcode,
                klantFactuur_Woonplaats,
                klantFactuur_Iban,
                klantFactuur_Bic,
                klantFactuur_IsEigenaar,
                klantFactuur_Korting,
                klantFactuur_Landcode,
                klantFactuur_Vrijveld1,
                klantFactuur_Vrijveld2,
                klantFactuur_Vrijveld3,
                klantFactuur_Vrijveld4,
                klantFactuur_Vrijveld5,
                klantFactuur_LandcodeTweeLetterig,
                klantFactuur_HuisnummerToevoeging,
                klantFactuur_Straat,
                klantFactuur_Huisnummer,
                klantFactuur_Adres2,
                klantFactuur_Taal,
                klantFactuur_Land,
                klantFactuur_NaamRekeninghouder,
                klantFactuur_Code,
                klantFactuur_TelefoonThuis,
                klantFactuur_TelefoonMobiel,
                klantFactuur_Fax,
                klantFactuur_Email,
                klantFactuur_Btwnr,
                klantFactuur_Aanhef,
                klantFactuur_Voornaam,
                klantFactuur_Tussenvoegsel,
                klantFactuur_Achternaam,
                klantFactuur_Bedrijfsnaam,
                klantFactuur_PostcodePlaats,
                klantFactuur_Email2,
                eersteAccommodatie_Naam,
                eersteAccommodatie_Slaapplaatsen,
                eersteAccommodatie_MinAantalPersonen,
                eersteAccommodatie_HuisdierenToegestaan,
                eersteAccommodatie_Adres,
                eersteAccommodatie_UrlWebsite,
                eersteAccommodatie_Postcode,
                eersteAccommodatie_Plaats,
                eersteAccommodatie_Omschrijving,
                eersteAccommodatie_Vrijveld1,
                eersteAccommodatie_Vrijveld2,
                eersteAccommodatie_Vrijveld3,
                eersteAccommodatie_Vrijveld4,
                eersteAccommodatie_Vrijveld5,
                eersteAccommodatie_ReservationGroup,
                eersteAccommodatie_KorteOmschrijving,
                eersteAccommodatie_OnlineOmschrijving,
                eersteAccommodatie_Titel1,
                eersteAccommodatie_Titel2,
                eersteAccommodatie_Titel3,
                eersteAccommodatie_Omschrijving1,
                eersteAccommodatie_Omschrijving2,
                eersteAccommodatie_Omschrijving3,
                eersteAccommodatie_Code,
                eersteAccommodatie_AccommodatieAfbeelding1400,
                eersteAccommodatie_AccommodatieAfbeelding800,
                eersteAccommodatie_AccommodatieAfbeelding200,
                eersteAccommodatie_AccommodatieAfbeeldingSmall,
                eersteAccommodatie_AccommodatieAfbeeldingMedium,
                eersteAccommodatie_AccommodatieAfbeeldingLarge,
                tweedeAccommodatie_Naam,
                tweedeAccommodatie_Slaapplaatsen,
                tweedeAccommodatie_MinAantalPersonen,
                tweedeAccommodatie_HuisdierenToegestaan,
                tweedeAccommodatie_Adres,
                tweedeAccommodatie_UrlWebsite,
                tweedeAccommodatie_Postcode,
                tweedeAccommodatie_Plaats,
                tweedeAccommodatie_Omschrijving,
                tweedeAccommodatie_Vrijveld1,
                tweedeAccommodatie_Vrijveld2,
                tweedeAccommodatie_Vrijveld3,
                tweedeAccommodatie_Vrijveld4,
                tweedeAccommodatie_Vrijveld5,
                tweedeAccommodatie_ReservationGroup,
                tweedeAccommodatie_KorteOmschrijving,
                tweedeAccommodatie_OnlineOmschrijving,
                tweedeAccommodatie_Titel1,
                tweedeAccommodatie_Titel2,
                tweedeAccommodatie_Titel3,
                tweedeAccommodatie_Omschrijving1,
                tweedeAccommodatie_Omschrijving2,
                tweedeAccommodatie_Omschrijving3,
                tweedeAccommodatie_Code,
                tweedeAccommodatie_AccommodatieAfbeelding1400,
                tweedeAccommodatie_AccommodatieAfbeelding800,
                tweedeAccommodatie_AccommodatieAfbeelding200,
                tweedeAccommodatie_AccommodatieAfbeeldingSmall,
                tweedeAccommodatie_AccommodatieAfbeeldingMedium,
                tweedeAccommodatie_AccommodatieAfbeeldingLarge,
                betalingen,
                reizigers,
                reserveringregels
            };

        }
    }
}
