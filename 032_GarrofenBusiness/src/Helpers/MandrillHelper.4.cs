/*
 * Turns one reservation placeholder into a long run of named Mandrill merge variables and appends
 * them to a list the caller supplies. The single private method reads the reservation's own
 * fields, its customer, its invoice customer, up to two accommodations, and the park name kept in
 * the helper's shared _instelling field. Amounts and dates become text in the culture named by the
 * customer's language code. Most other values are passed through unchanged. Missing optional
 * values become entries with null content rather than being left out, so every completed call
 * appends the same names in the same order.
 */
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Data.Models;
using Mandrill;
using Mandrill.Model;
using System.Collections.Generic;
using System.Globalization;

namespace Garrofen.Business.Helpers
{
    public partial class MandrillHelper : IMandrillHelper
    {
        #region FillWithReserveringPlaceholder
        /// <summary>
        /// Adds entries to the caller's list and returns nothing. It never removes, replaces or
        /// checks earlier entries, so calling it twice on the same list leaves two entries for
        /// every name. placeholder.Klant, placeholder.FactuurKlant and _instelling are all
        /// dereferenced without null checks, so each must be non-null. Otherwise the method throws
        /// partway and leaves the entries added up to that point in the list.
        /// </summary>
        private void FillWithReserveringPlaceholder(List<MandrillMergeVar> mergeVars, ReserveringPlaceholder placeholder)
        {
            // Builds the culture once from the customer's language code and reuses it for every
            // amount and date below, so one mail follows one set of conventions. A null code
            // throws ArgumentNullException, and a name the runtime does not recognise can throw
            // CultureNotFoundException; either happens before any entry is added. As an example, a
            // code of nl-NL gives comma decimals and dot grouping, so 1234.5 later prints as
            // 1.234,50, while en-US prints 1,234.50.
            CultureInfo culture = new CultureInfo(placeholder.Klant.Taalcode);
            // Each MandrillMergeVar pairs a fixed upper-case name with the value to substitute.
            // The name must match the merge tag used in the Mandrill template, so renaming a
            // string here silently stops that tag from being filled.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_FIRSTNAME", Content = placeholder.Klant.Voornaam });
            // The park name is the only value not taken from the placeholder. It comes from the
            // helper's _instelling field, so every reservation filled by the same helper instance
            // gets the same value for as long as that field is unchanged.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_PARKNAME", Content = _instelling.Naam });
            // The five reservation free fields map by position, FREEFIELD1 to Vrijveld1 through
            // FREEFIELD5 to Vrijveld5. The customer, invoice customer and accommodation blocks
            // below repeat the same numbering under their own prefixes.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_FREEFIELD1", Content = placeholder.Vrijveld1 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_FREEFIELD2", Content = placeholder.Vrijveld2 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_FREEFIELD3", Content = placeholder.Vrijveld3 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_FREEFIELD4", Content = placeholder.Vrijveld4 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_FREEFIELD5", Content = placeholder.Vrijveld5 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_FOUNDTROUGH", Content = placeholder.GevondenVia });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ID", Content = placeholder.Id });
            // The four VAT totals may be absent, as the ?. shows. When a total has no value, the
            // ToString call is skipped and the entry is added with null content rather than a
            // formatted zero. With a value, N2 gives exactly two decimals plus the culture's group
            // separator, so 21 becomes 21.00 in en-US and 21,00 in nl-NL.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_VATZERO", Content = placeholder.BtwNul?.ToString("N2", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_VATLOW", Content = placeholder.BtwLaag?.ToString("N2", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_VATHIGH", Content = placeholder.BtwHoog?.ToString("N2", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_VATOTHER", Content = placeholder.BtwOverig?.ToString("N2", culture) });
            // The housekeeping values 1 to 5 go out without any format string or culture, exactly
            // as the placeholder holds them.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_HOUSEKEEPING1", Content = placeholder.Housekeeping1 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_HOUSEKEEPING2", Content = placeholder.Housekeeping2 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_HOUSEKEEPING3", Content = placeholder.Housekeeping3 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_HOUSEKEEPING4", Content = placeholder.Housekeeping4 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_HOUSEKEEPING5", Content = placeholder.Housekeeping5 });
            // The merge names run HOUSEKEEPINGTEXT1 to 5, but the first reads HousekeepingText
            // with no digit while the rest read HousekeepingText2 to HousekeepingText5. Keep that
            // pairing when renaming either side.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_HOUSEKEEPINGTEXT1", Content = placeholder.HousekeepingText });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_HOUSEKEEPINGTEXT2", Content = placeholder.HousekeepingText2 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_HOUSEKEEPINGTEXT3", Content = placeholder.HousekeepingText3 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_HOUSEKEEPINGTEXT4", Content = placeholder.HousekeepingText4 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_HOUSEKEEPINGTEXT5", Content = placeholder.HousekeepingText5 });
            // Status and source are copied as held. The culture built above is applied only to
            // amounts and dates, so any language-specific wording for these values has to be in
            // the placeholder already.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_STATUS", Content = placeholder.Status });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_SOURCE", Content = placeholder.Bron });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERPORTALURL", Content = placeholder.KlantportaalUrl });
            // The portal link and the four payment links are copied verbatim, with no encoding,
            // validation or building of the address here. First payment reads
            // BetaalUrlAanbetaling, pay on arrival reads BetaalUrlOnArrival, rest reads
            // BetaalUrlRestbetaling and outstanding reads BetaalUrlOpenstaand.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_PAYMENTURL_FIRSTPAYMENT", Content = placeholder.BetaalUrlAanbetaling });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_PAYMENTURL_PAYONARRIVAL", Content = placeholder.BetaalUrlOnArrival });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_PAYMENTURL_RESTPAYMENT", Content = placeholder.BetaalUrlRestbetaling });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_PAYMENTURL_PAYMENTOUTSTANDING", Content = placeholder.BetaalUrlOpenstaand });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_EXTERNALRESERVATIONNUMBER", Content = placeholder.ExternReserveringnummer });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_TOUROPERATOR", Content = placeholder.Touroperator });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_EMERGENCYNAME", Content = placeholder.NoodNaam });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_EMERGENCYNUMBER", Content = placeholder.NoodNummer });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_HCONTROLPIN", Content = placeholder.HcontrolPin });
            // Expected and actual check-in and check-out times get no format string here, unlike
            // the date entries further down. Their form in the mail is whatever the placeholder
            // already holds rather than the customer culture's time pattern.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_EXPECTEDCHECKINTIME", Content = placeholder.ExpectedCheckinTijd });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_EXPECTEDCHECKOUTTIME", Content = placeholder.ExpectedCheckoutTijd });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CHECKEDIN", Content = placeholder.Ingechecked });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CHECKINTIME", Content = placeholder.CheckinTijd });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CHECKOUTTIME", Content = placeholder.CheckoutTijd });
            // The head counts per age group and the pet count are taken as they are. The code
            // neither totals them nor checks them against the accommodation's sleeping places or
            // minimum persons sent further down.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_NUMBERKIDS", Content = placeholder.AantalKind });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_NUMBERYOUTHS", Content = placeholder.AantalJongeren });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_NUMBERBABY", Content = placeholder.AantalBaby });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_NUMBERADULT", Content = placeholder.AantalVolwassen });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_NUMBERSENIOR", Content = placeholder.AantalSenior });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_NUMBERPETS", Content = placeholder.AantalHuisdier });
            // The arrival date is formatted six ways with the standard .NET patterns of the
            // customer culture: d short date, D long date, f long date with short time, F long
            // date with long time, g short date with short time and G short date with long time.
            // It is called without ?., unlike the optional dates from RESERVATIONDATE on, so
            // arrival must always hold a value here.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ARRIVALDATE_SHORTDATE", Content = placeholder.Aankomstdatum.ToString("d", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ARRIVALDATE_LONGDATE", Content = placeholder.Aankomstdatum.ToString("D", culture) });
            // The _FULLDATE_ names use the long-date form with a time and the _GENERALDATE_ names
            // use the short-date form with a time. In en-US the f pattern yields weekday, month
            // name, day and year followed by hours and minutes with AM or PM.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ARRIVALDATE_FULLDATE_SHORTTIME", Content = placeholder.Aankomstdatum.ToString("f", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ARRIVALDATE_FULLDATE_LONGTIME", Content = placeholder.Aankomstdatum.ToString("F", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ARRIVALDATE_GENERALDATE_SHORTTIME", Content = placeholder.Aankomstdatum.ToString("g", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ARRIVALDATE_GENERALDATE_LONGTIME", Content = placeholder.Aankomstdatum.ToString("G", culture) });
            // Departure repeats the arrival set with the same six patterns and is likewise called
            // without ?., so it also must always hold a value.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_DEPARTUREDATE_SHORTDATE", Content = placeholder.Vertrekdatum.ToString("d", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_DEPARTUREDATE_LONGDATE", Content = placeholder.Vertrekdatum.ToString("D", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_DEPARTUREDATE_FULLDATE_SHORTTIME", Content = placeholder.Vertrekdatum.ToString("f", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_DEPARTUREDATE_FULLDATE_LONGTIME", Content = placeholder.Vertrekdatum.ToString("F", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_DEPARTUREDATE_GENERALDATE_SHORTTIME", Content = placeholder.Vertrekdatum.ToString("g", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_DEPARTUREDATE_GENERALDATE_LONGTIME", Content = placeholder.Vertrekdatum.ToString("G", culture) });
            // From here the dates are optional: with ?., an absent reservation date gives null
            // content for both its short and long entry instead of throwing. These dates get only
            // the d and D patterns, so they have no time-of-day variant.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_RESERVATIONDATE_SHORTDATE", Content = placeholder.ReserveringDatum?.ToString("d", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_RESERVATIONDATE_LONGDATE", Content = placeholder.ReserveringDatum?.ToString("D", culture) });
            // Option expiry, confirmation, invoice, cancellation, prepayment and rest payment
            // dates follow the same rule as the reservation date. Each gets a short and a long
            // pattern, and each falls back to null content independently of the others.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_OPTIONEXPIRATIONDATE_SHORTDATE", Content = placeholder.OptieVervalDatum?.ToString("d", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_OPTIONEXPIRATIONDATE_LONGDATE", Content = placeholder.OptieVervalDatum?.ToString("D", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CONFIRMDATE_SHORTDATE", Content = placeholder.BevestigingDatum?.ToString("d", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CONFIRMDATE_LONGDATE", Content = placeholder.BevestigingDatum?.ToString("D", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_INVOICEDATE_SHORTDATE", Content = placeholder.FactuurDatum?.ToString("d", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_INVOICEDATE_LONGDATE", Content = placeholder.FactuurDatum?.ToString("D", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CANCELDATE_SHORTDATE", Content = placeholder.Annuleerdatum?.ToString("d", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CANCELDATE_LONGDATE", Content = placeholder.Annuleerdatum?.ToString("D", culture) });
            // These prepayment and rest payment due dates are separate from the prepayment and
            // rest payment amounts formatted further down. The code does not tie a date to an
            // amount, so a date can be present while its amount is zero, or the other way round.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_PREPAYMENTDATE_SHORTDATE", Content = placeholder.AanbetalingDatum?.ToString("d", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_PREPAYMENTDATE_LONGDATE", Content = placeholder.AanbetalingDatum?.ToString("D", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_RESTPAYMENTDATE_SHORTDATE", Content = placeholder.RestBetalingDatum?.ToString("d", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_RESTPAYMENTDATE_LONGDATE", Content = placeholder.RestBetalingDatum?.ToString("D", culture) });
            // The plain DATE pair reads placeholder.Datum, a value distinct from the arrival,
            // departure and reservation dates above. It gets the same d and D treatment and gives
            // null content when absent.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_DATE_SHORTDATE", Content = placeholder.Datum?.ToString("d", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_DATE_LONGDATE", Content = placeholder.Datum?.ToString("D", culture) });
            // The reservation and invoice numbers are copied without formatting. The prefixed
            // invoice number is taken ready-made from the placeholder rather than built here from
            // Factuurnummer, so the two can differ only as the placeholder sets them.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_RESERVATIONNUMBER", Content = placeholder.Reserveringnummer });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_INVOICENUMBER", Content = placeholder.Factuurnummer });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_INVOICENUMBERWITHPREFIX", Content = placeholder.InvoicenumberWithPrefix });
            // Totals and payment amounts are formatted without ?., so these properties must always
            // hold a value, unlike the VAT totals above. N2 rounds to two decimals and groups
            // thousands per culture. A total of 1500 gives 1,500.00 in en-US and 1.500,00 in
            // nl-NL.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_TOTALINCTAX", Content = placeholder.TotaalInclusiefBtw.ToString("N2", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_TOTALEXCLTAX", Content = placeholder.TotaalExclusiefBtw.ToString("N2", culture) });
            // Paid and outstanding are formatted separately. The code does not derive one from the
            // other or from the totals, so whether they add up depends entirely on the
            // placeholder.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_PAYED", Content = placeholder.Betaald.ToString("N2", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_OUTSTANDING", Content = placeholder.Openstaand.ToString("N2", culture) });
            // The prepayment percentage gets no N2 or culture formatting here. Its text is
            // therefore not adapted to the customer's decimal separator, unlike the prepayment
            // amount on the next entry.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_PREPAYMENTPERCENTAGE", Content = placeholder.AanbetalingsPercentage });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_PREPAYMENTAMOUNT", Content = placeholder.AanbetalingBedrag.ToString("N2", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_RESTPAYMENTAMOUNT", Content = placeholder.RestBetalingBedrag.ToString("N2", culture) });
            // Pay on arrival here is an amount formatted with N2. It is distinct from the
            // pay-on-arrival payment link sent earlier.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_PAYONARRIVAL", Content = placeholder.PayOnArrival.ToString("N2", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_LABELTEXT", Content = placeholder.LabelTekst });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CANCELREASON", Content = placeholder.CancellationReason });
            // The customer block reads the name, address, bank, contact and code details from
            // placeholder.Klant. It sends both the split address parts (street, house number and
            // addition) and the combined Adres, Adres2 and PostcodePlaats values, so a template
            // can use either form. Nothing recombines or checks them against each other.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_CONTACTPERSON", Content = placeholder.Klant.Contactpersoon });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_ADDRESS", Content = placeholder.Klant.Adres });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_ZIPCODE", Content = placeholder.Klant.Postcode });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_CITY", Content = placeholder.Klant.Woonplaats });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_IBAN", Content = placeholder.Klant.Iban });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_BIC", Content = placeholder.Klant.Bic });
            // The owner flag and discount are passed without any format string. The discount is
            // therefore not rendered with N2 in the customer culture the way the money amounts
            // are.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_ISOWNER", Content = placeholder.Klant.IsEigenaar });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_DISCOUNT", Content = placeholder.Klant.Korting });
            // Two country code entries are sent for the customer: Landcode under COUNTRYCODE and
            // LandcodeTweeLetterig under COUNTRYCODETWOLETTER further down. The code does not
            // convert one into the other.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_COUNTRYCODE", Content = placeholder.Klant.Landcode });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_FREEFIELD1", Content = placeholder.Klant.Vrijveld1 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_FREEFIELD2", Content = placeholder.Klant.Vrijveld2 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_FREEFIELD3", Content = placeholder.Klant.Vrijveld3 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_FREEFIELD4", Content = placeholder.Klant.Vrijveld4 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_FREEFIELD5", Content = placeholder.Klant.Vrijveld5 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_COUNTRYCODETWOLETTER", Content = placeholder.Klant.LandcodeTweeLetterig });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_HOUSENUMBERADDON", Content = placeholder.Klant.HuisnummerToevoeging });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_STREET", Content = placeholder.Klant.Straat });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_HOUSENUMBER", Content = placeholder.Klant.Huisnummer });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_ADDRESS2", Content = placeholder.Klant.Adres2 });
            // Language and country are sent as stored values. Taal is separate from Taalcode,
            // which feeds only the culture built at the start and is not itself added to the list.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_LANGUAGE", Content = placeholder.Klant.Taal });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_COUNTRY", Content = placeholder.Klant.Land });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_BANKACCOUNTNAME", Content = placeholder.Klant.NaamRekeninghouder });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_CODE", Content = placeholder.Klant.Code });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_PHONEHOME", Content = placeholder.Klant.TelefoonThuis });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_PHONEMOBILE", Content = placeholder.Klant.TelefoonMobiel });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_FAX", Content = placeholder.Klant.Fax });
            // Email and Email2 are both included, for the customer here and again for the invoice
            // customer below. Nothing in this method picks one of them as a recipient.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_EMAIL", Content = placeholder.Klant.Email });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_VATNUMBER", Content = placeholder.Klant.Btwnr });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_TITLE", Content = placeholder.Klant.Aanhef });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_FIRSTNAME", Content = placeholder.Klant.Voornaam });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_MIDDLENAME", Content = placeholder.Klant.Tussenvoegsel });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_LASTNAME", Content = placeholder.Klant.Achternaam });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_COMPANYNAME", Content = placeholder.Klant.Bedrijfsnaam });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_ZIP_CITY", Content = placeholder.Klant.PostcodePlaats });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_EMAIL2", Content = placeholder.Klant.Email2 });
            // The invoice customer block reads placeholder.FactuurKlant and mirrors the customer
            // block under the CUSTOMERINVOICE prefix, with the same properties in the same order.
            // FactuurKlant is dereferenced without a check, so it must be non-null. A null invoice
            // customer throws on this entry after the whole customer block has already been added.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_CONTACTPERSON", Content = placeholder.FactuurKlant.Contactpersoon });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_ADDRESS", Content = placeholder.FactuurKlant.Adres });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_ZIPCODE", Content = placeholder.FactuurKlant.Postcode });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_CITY", Content = placeholder.FactuurKlant.Woonplaats });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_IBAN", Content = placeholder.FactuurKlant.Iban });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_BIC", Content = placeholder.FactuurKlant.Bic });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_ISOWNER", Content = placeholder.FactuurKlant.IsEigenaar });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_DISCOUNT", Content = placeholder.FactuurKlant.Korting });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_COUNTRYCODE", Content = placeholder.FactuurKlant.Landcode });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_FREEFIELD1", Content = placeholder.FactuurKlant.Vrijveld1 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_FREEFIELD2", Content = placeholder.FactuurKlant.Vrijveld2 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_FREEFIELD3", Content = placeholder.FactuurKlant.Vrijveld3 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_FREEFIELD4", Content = placeholder.FactuurKlant.Vrijveld4 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_FREEFIELD5", Content = placeholder.FactuurKlant.Vrijveld5 });
            // As in the customer block, the two-letter country code goes out alongside Landcode,
            // and both are read without conversion.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_COUNTRYCODETWOLETTER", Content = placeholder.FactuurKlant.LandcodeTweeLetterig });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_HOUSENUMBERADDON", Content = placeholder.FactuurKlant.HuisnummerToevoeging });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_STREET", Content = placeholder.FactuurKlant.Straat });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_HOUSENUMBER", Content = placeholder.FactuurKlant.Huisnummer });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_ADDRESS2", Content = placeholder.FactuurKlant.Adres2 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_LANGUAGE", Content = placeholder.FactuurKlant.Taal });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_COUNTRY", Content = placeholder.FactuurKlant.Land });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_BANKACCOUNTNAME", Content = placeholder.FactuurKlant.NaamRekeninghouder });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_CODE", Content = placeholder.FactuurKlant.Code });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_PHONEHOME", Content = placeholder.FactuurKlant.TelefoonThuis });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_PHONEMOBILE", Content = placeholder.FactuurKlant.TelefoonMobiel });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_FAX", Content = placeholder.FactuurKlant.Fax });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_EMAIL", Content = placeholder.FactuurKlant.Email });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_VATNUMBER", Content = placeholder.FactuurKlant.Btwnr });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_TITLE", Content = placeholder.FactuurKlant.Aanhef });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_FIRSTNAME", Content = placeholder.FactuurKlant.Voornaam });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_MIDDLENAME", Content = placeholder.FactuurKlant.Tussenvoegsel });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_LASTNAME", Content = placeholder.FactuurKlant.Achternaam });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_COMPANYNAME", Content = placeholder.FactuurKlant.Bedrijfsnaam });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_ZIP_CITY", Content = placeholder.FactuurKlant.PostcodePlaats });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_EMAIL2", Content = placeholder.FactuurKlant.Email2 });
            // Every accommodation line uses an as cast to AccommodatiePlaceholderWithoutEigenaar.
            // When EersteAccommodatie is null, or holds an object that is not that type, the cast
            // gives null and ?. makes the content null. All thirty ACCOMMODATION entries are then
            // still added, but empty, instead of the method throwing. Each line repeats the cast,
            // so changing the target type means editing every line in both accommodation blocks.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_NAME", Content = (placeholder.EersteAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Naam });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_SLEEPPLACES", Content = (placeholder.EersteAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Slaapplaatsen });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_MINPERSONS", Content = (placeholder.EersteAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.MinAantalPersonen });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_PETSALLOWED", Content = (placeholder.EersteAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.HuisdierenToegestaan });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_ADDRESS", Content = (placeholder.EersteAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Adres });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_URLWEBSITE", Content = (placeholder.EersteAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.UrlWebsite });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_ZIPCODE", Content = (placeholder.EersteAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Postcode });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_CITY", Content = (placeholder.EersteAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Plaats });
            // Several description variants are sent side by side: the plain description here, and
            // the short, online and numbered descriptions 1 to 3 below. Each reads its own
            // property, and none is derived from another.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_DESCRIPTION", Content = (placeholder.EersteAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Omschrijving });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_FREEFIELD1", Content = (placeholder.EersteAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Vrijveld1 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_FREEFIELD2", Content = (placeholder.EersteAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Vrijveld2 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_FREEFIELD3", Content = (placeholder.EersteAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Vrijveld3 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_FREEFIELD4", Content = (placeholder.EersteAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Vrijveld4 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_FREEFIELD5", Content = (placeholder.EersteAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Vrijveld5 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_RESERVATIONGROUP", Content = (placeholder.EersteAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.ReservationGroup });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_DESCRIPTIONSHORT", Content = (placeholder.EersteAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.KorteOmschrijving });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_DESCRIPTIONONLINE", Content = (placeholder.EersteAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.OnlineOmschrijving });
            // Titles 1 to 3 and descriptions 1 to 3 match only by number in their names. The code
            // sends them as separate entries and never joins a title to its description.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_TITLE1", Content = (placeholder.EersteAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Titel1 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_TITLE2", Content = (placeholder.EersteAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Titel2 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_TITLE3", Content = (placeholder.EersteAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Titel3 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_DESCRIPTION1", Content = (placeholder.EersteAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Omschrijving1 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_DESCRIPTION2", Content = (placeholder.EersteAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Omschrijving2 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_DESCRIPTION3", Content = (placeholder.EersteAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Omschrijving3 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_CODE", Content = (placeholder.EersteAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Code });
            // Images come under two naming schemes: pixel widths 1400, 800 and 200, then small,
            // medium and large. Each reads its own property, and nothing here resizes an image or
            // builds an image address.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_IMAGE1400", Content = (placeholder.EersteAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.AccommodatieAfbeelding1400 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_IMAGE800", Content = (placeholder.EersteAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.AccommodatieAfbeelding800 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_IMAGE200", Content = (placeholder.EersteAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.AccommodatieAfbeelding200 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_IMAGESMALL", Content = (placeholder.EersteAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.AccommodatieAfbeeldingSmall });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_IMAGEMEDIUM", Content = (placeholder.EersteAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.AccommodatieAfbeeldingMedium });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_IMAGELARGE", Content = (placeholder.EersteAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.AccommodatieAfbeeldingLarge });
            // The second accommodation repeats the same thirty fields under the ACCOMMODATION2
            // prefix, reading TweedeAccommodatie through the same cast. A reservation with only
            // one accommodation therefore still gets every ACCOMMODATION2 entry, all with null
            // content, provided TweedeAccommodatie is null or not of the cast type.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_NAME", Content = (placeholder.TweedeAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Naam });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_SLEEPPLACES", Content = (placeholder.TweedeAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Slaapplaatsen });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_MINPERSONS", Content = (placeholder.TweedeAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.MinAantalPersonen });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_PETSALLOWED", Content = (placeholder.TweedeAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.HuisdierenToegestaan });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_ADDRESS", Content = (placeholder.TweedeAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Adres });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_URLWEBSITE", Content = (placeholder.TweedeAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.UrlWebsite });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_ZIPCODE", Content = (placeholder.TweedeAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Postcode });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_CITY", Content = (placeholder.TweedeAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Plaats });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_DESCRIPTION", Content = (placeholder.TweedeAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Omschrijving });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_FREEFIELD1", Content = (placeholder.TweedeAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Vrijveld1 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_FREEFIELD2", Content = (placeholder.TweedeAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Vrijveld2 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_FREEFIELD3", Content = (placeholder.TweedeAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Vrijveld3 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_FREEFIELD4", Content = (placeholder.TweedeAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Vrijveld4 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_FREEFIELD5", Content = (placeholder.TweedeAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Vrijveld5 });
            // The reservation group and the description variants for the second accommodation map
            // to the same properties as in the first block. A field added to one block needs a
            // matching line in the other to keep the two sets aligned.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_RESERVATIONGROUP", Content = (placeholder.TweedeAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.ReservationGroup });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_DESCRIPTIONSHORT", Content = (placeholder.TweedeAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.KorteOmschrijving });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_DESCRIPTIONONLINE", Content = (placeholder.TweedeAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.OnlineOmschrijving });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_TITLE1", Content = (placeholder.TweedeAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Titel1 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_TITLE2", Content = (placeholder.TweedeAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Titel2 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_TITLE3", Content = (placeholder.TweedeAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Titel3 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_DESCRIPTION1", Content = (placeholder.TweedeAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Omschrijving1 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_DESCRIPTION2", Content = (placeholder.TweedeAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Omschrijving2 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_DESCRIPTION3", Content = (placeholder.TweedeAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Omschrijving3 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_CODE", Content = (placeholder.TweedeAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.Code });
            // Image entries for the second accommodation use the same six properties as the first,
            // with the same two naming schemes.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_IMAGE1400", Content = (placeholder.TweedeAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.AccommodatieAfbeelding1400 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_IMAGE800", Content = (placeholder.TweedeAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.AccommodatieAfbeelding800 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_IMAGE200", Content = (placeholder.TweedeAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.AccommodatieAfbeelding200 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_IMAGESMALL", Content = (placeholder.TweedeAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.AccommodatieAfbeeldingSmall });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_IMAGEMEDIUM", Content = (placeholder.TweedeAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.AccommodatieAfbeeldingMedium });
            // After this entry the list holds the full fixed set that this method adds. Any other
            // merge variable a template needs must be added separately by the caller.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_IMAGELARGE", Content = (placeholder.TweedeAccommodatie as AccommodatiePlaceholderWithoutEigenaar)?.AccommodatieAfbeeldingLarge });
        }
        #endregion
    }
}
