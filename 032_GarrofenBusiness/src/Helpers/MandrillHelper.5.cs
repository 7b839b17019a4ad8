/*
 * Fills a caller-supplied list of Mandrill merge variables from one reservation, so that a
 * Mandrill template's merge tags can be filled with reservation, customer, invoice-customer,
 * accommodation and park values. One method does all the work. It builds a culture from the
 * customer's language code, then appends a fixed sequence of name/content pairs. Dates and money
 * amounts are formatted in that culture, and all other values pass through unchanged. Apart from
 * its arguments, it reads only the instance field _instelling. The list is only appended to, so
 * the caller decides whether it starts empty or already holds other variables.
 */
using System.Collections.Generic;
using System.Globalization;
using Garrofen.Business.Interfaces.Helpers;
using Mandrill.Model;
using Garrofen.ReserveringsProgramma.Controllers;

namespace Garrofen.Business.Helpers {
    public partial class MandrillHelper : IMandrillHelper {
        /// <summary>
        /// Appends 217 entries, one per Add call below, in a fixed order, and returns nothing: the
        /// result is the changed list. Entries already in mergeVars are kept and never inspected,
        /// so calling this twice on one list appends every name a second time. The placeholder, its
        /// Klant and its FactuurKlant are all dereferenced without ?., so all three must be
        /// non-null. EersteAccommodatie and TweedeAccommodatie may be null. There is no try/catch,
        /// so any exception reaches the caller, and the entries appended before it stay in the
        /// list.
        /// </summary>
        private void FillWithReserveringPlaceholder(List<MandrillMergeVar> mergeVars, ReserveringPlaceholder placeholder)
        {
            // Built before any Add, so an unusable language code fails the call with the list
            // untouched. The CultureInfo constructor throws ArgumentNullException for a null name
            // and CultureNotFoundException for a name it does not recognise. Only the reservation
            // customer's code is used. Every localised date and amount in this method follows
            // Klant's language, including values sent alongside invoice-customer data, and never
            // FactuurKlant's.
            var culture = new CultureInfo(placeholder.Klant.Taalcode);
            // Klant was already dereferenced on the culture line, so a null Klant fails there.
            // From this line on, Klant is known to be non-null.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_FIRSTNAME", Content = placeholder.Klant.Voornaam });
            // The park name is the only value not taken from the placeholder. It comes from the
            // _instelling instance field, so it reflects this helper's state at call time rather
            // than anything stored on the reservation.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_PARKNAME", Content = _instelling.Naam });
            // The reservation's own free fields map one-to-one onto FREEFIELD1 to FREEFIELD5. The
            // customer, the invoice customer and both accommodations each have their own free
            // fields under prefixed names further down. The same digit can therefore appear under
            // several merge names with different content.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_FREEFIELD1", Content = placeholder.Vrijveld1 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_FREEFIELD2", Content = placeholder.Vrijveld2 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_FREEFIELD3", Content = placeholder.Vrijveld3 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_FREEFIELD4", Content = placeholder.Vrijveld4 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_FREEFIELD5", Content = placeholder.Vrijveld5 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_FOUNDTROUGH", Content = placeholder.GevondenVia });
            // Values that are not passed through ToString, like this one, go to Content as they
            // are. The culture built above has no effect on them; only the explicitly formatted
            // dates and amounts below are localised.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ID", Content = placeholder.Id });
            // The four VAT entries are passed through unformatted, unlike the totals further down
            // that use N2. They get no culture-specific separators and no fixed two-decimal
            // rendering in this method.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_VATZERO", Content = placeholder.BtwNul });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_VATLOW", Content = placeholder.BtwLaag });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_VATHIGH", Content = placeholder.BtwHoog });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_VATOTHER", Content = placeholder.BtwOverig });
            // The five housekeeping values go to HOUSEKEEPING1 to HOUSEKEEPING5 in order, each
            // taken verbatim from the matching numbered property.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_HOUSEKEEPING1", Content = placeholder.Housekeeping1 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_HOUSEKEEPING2", Content = placeholder.Housekeeping2 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_HOUSEKEEPING3", Content = placeholder.Housekeeping3 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_HOUSEKEEPING4", Content = placeholder.Housekeeping4 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_HOUSEKEEPING5", Content = placeholder.Housekeeping5 });
            // The first housekeeping text comes from HousekeepingText, which has no digit, yet
            // feeds HOUSEKEEPINGTEXT1. The other four use numbered properties. Renaming either the
            // property or the merge name means keeping this pairing by hand, because nothing links
            // them except this line.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_HOUSEKEEPINGTEXT1", Content = placeholder.HousekeepingText });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_HOUSEKEEPINGTEXT2", Content = placeholder.HousekeepingText2 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_HOUSEKEEPINGTEXT3", Content = placeholder.HousekeepingText3 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_HOUSEKEEPINGTEXT4", Content = placeholder.HousekeepingText4 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_HOUSEKEEPINGTEXT5", Content = placeholder.HousekeepingText5 });
            // Status and source are passed through as they are. The template receives whatever
            // form the placeholder holds, with no mapping to display text here.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_STATUS", Content = placeholder.Status });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_SOURCE", Content = placeholder.Bron });
            // The portal URL and the four payment URLs that follow are copied verbatim from the
            // placeholder. Nothing here builds, encodes or checks them, so a template gets exactly
            // what was put on the placeholder.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERPORTALURL", Content = placeholder.KlantportaalUrl });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_PAYMENTURL_FIRSTPAYMENT", Content = placeholder.BetaalUrlAanbetaling });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_PAYMENTURL_RESTPAYMENT", Content = placeholder.BetaalUrlRestbetaling });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_PAYMENTURL_PAYMENTOUTSTANDING", Content = placeholder.BetaalUrlOpenstaand });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_PAYMENTURL_PAYMENTONARRIVAL", Content = placeholder.BetaalUrlOnArrival });
            // The external reservation number and tour operator are copied as stored. Nothing here
            // links them to the reservation's own number further down.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_EXTERNALRESERVATIONNUMBER", Content = placeholder.ExternReserveringnummer });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_TOUROPERATOR", Content = placeholder.Touroperator });
            // The emergency contact name and number are plain pass-through values, with no
            // formatting of the number applied here.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_EMERGENCYNAME", Content = placeholder.NoodNaam });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_EMERGENCYNUMBER", Content = placeholder.NoodNummer });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_HCONTROLPIN", Content = placeholder.HcontrolPin });
            // Expected and actual check-in and check-out times, and the checked-in flag, are
            // passed without the culture. This differs from the arrival and departure dates below,
            // so the chosen language has no say in how these appear.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_EXPECTEDCHECKINTIME", Content = placeholder.ExpectedCheckinTijd });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_EXPECTEDCHECKOUTTIME", Content = placeholder.ExpectedCheckoutTijd });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CHECKEDIN", Content = placeholder.Ingechecked });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CHECKINTIME", Content = placeholder.CheckinTijd });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CHECKOUTTIME", Content = placeholder.CheckoutTijd });
            // The guest counts per age group and the pet count are passed as they are. No sum is
            // computed here, so this method supplies no merge variable for a total head count.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_NUMBERKIDS", Content = placeholder.AantalKind });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_NUMBERYOUTHS", Content = placeholder.AantalJongeren });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_NUMBERBABY", Content = placeholder.AantalBaby });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_NUMBERADULT", Content = placeholder.AantalVolwassen });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_NUMBERSENIOR", Content = placeholder.AantalSenior });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_NUMBERPETS", Content = placeholder.AantalHuisdier });
            // Arrival and departure are each published in six standard .NET date/time formats.
            // These are d (short date), D (long date), f (full date with short time), F (full date
            // with long time), g (general with short time) and G (general with long time). Each
            // pattern comes from the chosen culture, so one date yields different text, word order
            // and separators for different language codes.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ARRIVALDATE_SHORTDATE", Content = placeholder.Aankomstdatum.ToString("d", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ARRIVALDATE_LONGDATE", Content = placeholder.Aankomstdatum.ToString("D", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ARRIVALDATE_FULLDATE_SHORTTIME", Content = placeholder.Aankomstdatum.ToString("f", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ARRIVALDATE_FULLDATE_LONGTIME", Content = placeholder.Aankomstdatum.ToString("F", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ARRIVALDATE_GENERALDATE_SHORTTIME", Content = placeholder.Aankomstdatum.ToString("g", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ARRIVALDATE_GENERALDATE_LONGTIME", Content = placeholder.Aankomstdatum.ToString("G", culture) });
            // Departure, like arrival, is formatted without ?., unlike the optional dates that
            // follow. Both must therefore hold a value for the call to get past these lines.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_DEPARTUREDATE_SHORTDATE", Content = placeholder.Vertrekdatum.ToString("d", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_DEPARTUREDATE_LONGDATE", Content = placeholder.Vertrekdatum.ToString("D", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_DEPARTUREDATE_FULLDATE_SHORTTIME", Content = placeholder.Vertrekdatum.ToString("f", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_DEPARTUREDATE_FULLDATE_LONGTIME", Content = placeholder.Vertrekdatum.ToString("F", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_DEPARTUREDATE_GENERALDATE_SHORTTIME", Content = placeholder.Vertrekdatum.ToString("g", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_DEPARTUREDATE_GENERALDATE_LONGTIME", Content = placeholder.Vertrekdatum.ToString("G", culture) });
            // From here the dates are read through ?., so a date that is not set gives null
            // Content instead of an exception, and the entry is still appended. These optional
            // dates get only the d and D variants, not the four variants that include a time.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_RESERVATIONDATE_SHORTDATE", Content = placeholder.ReserveringDatum?.ToString("d", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_RESERVATIONDATE_LONGDATE", Content = placeholder.ReserveringDatum?.ToString("D", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_OPTIONEXPIRATIONDATE_SHORTDATE", Content = placeholder.OptieVervalDatum?.ToString("d", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_OPTIONEXPIRATIONDATE_LONGDATE", Content = placeholder.OptieVervalDatum?.ToString("D", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CONFIRMDATE_SHORTDATE", Content = placeholder.BevestigingDatum?.ToString("d", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CONFIRMDATE_LONGDATE", Content = placeholder.BevestigingDatum?.ToString("D", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_INVOICEDATE_SHORTDATE", Content = placeholder.FactuurDatum?.ToString("d", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_INVOICEDATE_LONGDATE", Content = placeholder.FactuurDatum?.ToString("D", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CANCELDATE_SHORTDATE", Content = placeholder.Annuleerdatum?.ToString("d", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CANCELDATE_LONGDATE", Content = placeholder.Annuleerdatum?.ToString("D", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_PREPAYMENTDATE_SHORTDATE", Content = placeholder.AanbetalingDatum?.ToString("d", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_PREPAYMENTDATE_LONGDATE", Content = placeholder.AanbetalingDatum?.ToString("D", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_RESTPAYMENTDATE_SHORTDATE", Content = placeholder.RestBetalingDatum?.ToString("d", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_RESTPAYMENTDATE_LONGDATE", Content = placeholder.RestBetalingDatum?.ToString("D", culture) });
            // DATE is the placeholder's general Datum. It follows the same null rule and the same
            // two formats as the other optional dates above.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_DATE_SHORTDATE", Content = placeholder.Datum?.ToString("d", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_DATE_LONGDATE", Content = placeholder.Datum?.ToString("D", culture) });
            // The reservation number, invoice number and prefixed invoice number are passed
            // unchanged. The prefix is already part of InvoiceNumberWithPrefix and is not composed
            // here from Factuurnummer.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_RESERVATIONNUMBER", Content = placeholder.Reserveringnummer });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_INVOICENUMBER", Content = placeholder.Factuurnummer });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_INVOICENUMBERWITHPREFIX", Content = placeholder.InvoiceNumberWithPrefix });
            // Money amounts use N2: group separators and exactly two decimals in the customer's
            // culture. For 1234.5, an nl-NL culture gives 1.234,50 and an en-US culture gives
            // 1,234.50. The rounding to two places affects only the text; the placeholder's values
            // are not changed.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_TOTALINCTAX", Content = placeholder.TotaalInclusiefBtw.ToString("N2", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_TOTALEXCLTAX", Content = placeholder.TotaalExclusiefBtw.ToString("N2", culture) });
            // Betaald is the only amount read through ?., so an unset paid amount yields null
            // Content rather than a formatted zero. The other amounts in this group are formatted
            // directly, without ?.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_PAYED", Content = placeholder.Betaald?.ToString("N2", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_OUTSTANDING", Content = placeholder.Openstaand.ToString("N2", culture) });
            // The prepayment percentage is the one payment-related value here passed without N2.
            // It reaches the template in whatever form the placeholder holds, with no culture
            // decimal separator applied.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_PREPAYMENTPERCENTAGE", Content = placeholder.AanbetalingsPercentage });
            // The prepayment, rest-payment and pay-on-arrival amounts are formatted like the
            // totals. Nothing here checks that they add up to the total or to the outstanding
            // amount.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_PREPAYMENTAMOUNT", Content = placeholder.AanbetalingBedrag.ToString("N2", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_RESTPAYMENTAMOUNT", Content = placeholder.RestBetalingBedrag.ToString("N2", culture) });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_PAYONARRIVAL", Content = placeholder.PayOnArrival.ToString("N2", culture) });
            // The label text and the cancellation reason are copied verbatim. An unset reason
            // simply gives null Content, since no default text is substituted here.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_LABELTEXT", Content = placeholder.LabelTekst });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CANCELREASON", Content = placeholder.CancellationReason });
            // This customer block maps Klant's properties one-to-one onto GARROFEN_CUSTOMER_
            // names. The invoice-customer block that follows covers the same 35 properties in the
            // same order under GARROFEN_CUSTOMERINVOICE_, so the two can be compared line by line.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_CONTACTPERSON", Content = placeholder.Klant.Contactpersoon });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_ADDRESS", Content = placeholder.Klant.Adres });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_ZIPCODE", Content = placeholder.Klant.Postcode });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_CITY", Content = placeholder.Klant.Woonplaats });
            // The bank details, IBAN, BIC and account holder name, are placed into the merge data
            // exactly as stored, with no formatting or grouping applied.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_IBAN", Content = placeholder.Klant.Iban });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_BIC", Content = placeholder.Klant.Bic });
            // The owner flag and the discount are passed raw. For example, the discount does not
            // get the culture's decimal separator or a fixed number of decimals here.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_ISOWNER", Content = placeholder.Klant.IsEigenaar });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_DISCOUNT", Content = placeholder.Klant.Korting });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_COUNTRYCODE", Content = placeholder.Klant.Landcode });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_FREEFIELD1", Content = placeholder.Klant.Vrijveld1 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_FREEFIELD2", Content = placeholder.Klant.Vrijveld2 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_FREEFIELD3", Content = placeholder.Klant.Vrijveld3 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_FREEFIELD4", Content = placeholder.Klant.Vrijveld4 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_FREEFIELD5", Content = placeholder.Klant.Vrijveld5 });
            // The country code, its two-letter form and the country name are three separate
            // properties. This method derives none of them from another.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_COUNTRYCODETWOLETTER", Content = placeholder.Klant.LandcodeTweeLetterig });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_HOUSENUMBERADDON", Content = placeholder.Klant.HuisnummerToevoeging });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_STREET", Content = placeholder.Klant.Straat });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_HOUSENUMBER", Content = placeholder.Klant.Huisnummer });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_ADDRESS2", Content = placeholder.Klant.Adres2 });
            // Taal is published only as a value. The formatting culture comes from the separate
            // Taalcode property, so changing one does not affect the other here.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_LANGUAGE", Content = placeholder.Klant.Taal });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_COUNTRY", Content = placeholder.Klant.Land});
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_BANKACCOUNTNAME", Content = placeholder.Klant.NaamRekeninghouder });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_CODE", Content = placeholder.Klant.Code });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_PHONEHOME", Content = placeholder.Klant.TelefoonThuis });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_PHONEMOBILE", Content = placeholder.Klant.TelefoonMobiel });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_FAX", Content = placeholder.Klant.Fax });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_EMAIL", Content = placeholder.Klant.Email });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_VATNUMBER", Content = placeholder.Klant.Btwnr });
            // The title, name parts and company name are published separately. No full name is
            // assembled here, so a template that needs one combines the parts itself.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_TITLE", Content = placeholder.Klant.Aanhef });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_FIRSTNAME", Content = placeholder.Klant.Voornaam });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_MIDDLENAME", Content = placeholder.Klant.Tussenvoegsel });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_LASTNAME", Content = placeholder.Klant.Achternaam });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_COMPANYNAME", Content = placeholder.Klant.Bedrijfsnaam });
            // ZIP_CITY takes the placeholder's combined PostcodePlaats. It is not built here by
            // joining the ZIPCODE and CITY values above.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_ZIP_CITY", Content = placeholder.Klant.PostcodePlaats });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMER_EMAIL2", Content = placeholder.Klant.Email2 });
            // FactuurKlant is dereferenced without ?., so a null invoice customer throws a
            // NullReferenceException here. By then the reservation and customer entries above have
            // already been appended to the list.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_CONTACTPERSON", Content = placeholder.FactuurKlant.Contactpersoon });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_ADDRESS", Content = placeholder.FactuurKlant.Adres });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_ZIPCODE", Content = placeholder.FactuurKlant.Postcode });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_CITY", Content = placeholder.FactuurKlant.Woonplaats });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_IBAN", Content = placeholder.FactuurKlant.Iban });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_BIC", Content = placeholder.FactuurKlant.Bic });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_ISOWNER", Content = placeholder.FactuurKlant.IsEigenaar});
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_DISCOUNT", Content = placeholder.FactuurKlant.Korting });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_COUNTRYCODE", Content = placeholder.FactuurKlant.Landcode });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_FREEFIELD1", Content = placeholder.FactuurKlant.Vrijveld1 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_FREEFIELD2", Content = placeholder.FactuurKlant.Vrijveld2 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_FREEFIELD3", Content = placeholder.FactuurKlant.Vrijveld3 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_FREEFIELD4", Content = placeholder.FactuurKlant.Vrijveld4 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_FREEFIELD5", Content = placeholder.FactuurKlant.Vrijveld5 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_COUNTRYCODETWOLETTER", Content = placeholder.FactuurKlant.LandcodeTweeLetterig });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_HOUSENUMBERADDON", Content = placeholder.FactuurKlant.HuisnummerToevoeging });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_STREET", Content = placeholder.FactuurKlant.Straat });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_HOUSENUMBER", Content = placeholder.FactuurKlant.Huisnummer });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_CUSTOMERINVOICE_ADDRESS2", Content = placeholder.FactuurKlant.Adres2 });
            // The invoice customer's language is published as a value only. It does not change the
            // culture, which was fixed from Klant at the start.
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
            // The first accommodation is read through ?. on every line. When EersteAccommodatie is
            // null, each of its 30 entries is still appended with null Content, so the list has
            // the same names and length whether or not an accommodation is present.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_NAME", Content = placeholder.EersteAccommodatie?.Naam });
            // Sleeping places, minimum persons and the pets-allowed value are passed raw. The
            // culture does not format them, as with the other unformatted values.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_SLEEPPLACES", Content = placeholder.EersteAccommodatie?.Slaapplaatsen });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_MINPERSONS", Content = placeholder.EersteAccommodatie?.MinAantalPersonen });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_PETSALLOWED", Content = placeholder.EersteAccommodatie?.HuisdierenToegestaan });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_ADDRESS", Content = placeholder.EersteAccommodatie?.Adres });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_URLWEBSITE", Content = placeholder.EersteAccommodatie?.UrlWebsite });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_ZIPCODE", Content = placeholder.EersteAccommodatie?.Postcode });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_CITY", Content = placeholder.EersteAccommodatie?.Plaats });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_DESCRIPTION", Content = placeholder.EersteAccommodatie?.Omschrijving });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_FREEFIELD1", Content = placeholder.EersteAccommodatie?.Vrijveld1 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_FREEFIELD2", Content = placeholder.EersteAccommodatie?.Vrijveld2 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_FREEFIELD3", Content = placeholder.EersteAccommodatie?.Vrijveld3 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_FREEFIELD4", Content = placeholder.EersteAccommodatie?.Vrijveld4 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_FREEFIELD5", Content = placeholder.EersteAccommodatie?.Vrijveld5 });
            // The reservation group and the short, online and numbered descriptions and titles are
            // copied verbatim. Any markup they contain reaches the template unchanged.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_RESERVATIONGROUP", Content = placeholder.EersteAccommodatie?.ReservationGroup });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_DESCRIPTIONSHORT", Content = placeholder.EersteAccommodatie?.KorteOmschrijving });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_DESCRIPTIONONLINE", Content = placeholder.EersteAccommodatie?.OnlineOmschrijving });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_TITLE1", Content = placeholder.EersteAccommodatie?.Titel1 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_TITLE2", Content = placeholder.EersteAccommodatie?.Titel2 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_TITLE3", Content = placeholder.EersteAccommodatie?.Titel3 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_DESCRIPTION1", Content = placeholder.EersteAccommodatie?.Omschrijving1 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_DESCRIPTION2", Content = placeholder.EersteAccommodatie?.Omschrijving2 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_DESCRIPTION3", Content = placeholder.EersteAccommodatie?.Omschrijving3 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_CODE", Content = placeholder.EersteAccommodatie?.Code });
            // Each image entry publishes only its own property. Nothing here falls back to another
            // size, so IMAGE1400 gets null content whenever AccommodatieAfbeelding1400 is null,
            // even if a smaller image is set.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_IMAGE1400", Content = placeholder.EersteAccommodatie?.AccommodatieAfbeelding1400 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_IMAGE800", Content = placeholder.EersteAccommodatie?.AccommodatieAfbeelding800 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_IMAGE200", Content = placeholder.EersteAccommodatie?.AccommodatieAfbeelding200 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_IMAGESMALL", Content = placeholder.EersteAccommodatie?.AccommodatieAfbeeldingSmall });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_IMAGEMEDIUM", Content = placeholder.EersteAccommodatie?.AccommodatieAfbeeldingMedium });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION_IMAGELARGE", Content = placeholder.EersteAccommodatie?.AccommodatieAfbeeldingLarge });
            // The second accommodation repeats the first block's 30 properties in the same order
            // under the ACCOMMODATION2 prefix. With TweedeAccommodatie null, all 30 entries are
            // appended with null Content.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_NAME", Content = placeholder.TweedeAccommodatie?.Naam });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_SLEEPPLACES", Content = placeholder.TweedeAccommodatie?.Slaapplaatsen });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_MINPERSONS", Content = placeholder.TweedeAccommodatie?.MinAantalPersonen });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_PETSALLOWED", Content = placeholder.TweedeAccommodatie?.HuisdierenToegestaan });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_ADDRESS", Content = placeholder.TweedeAccommodatie?.Adres });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_URLWEBSITE", Content = placeholder.TweedeAccommodatie?.UrlWebsite });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_ZIPCODE", Content = placeholder.TweedeAccommodatie?.Postcode });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_CITY", Content = placeholder.TweedeAccommodatie?.Plaats });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_DESCRIPTION", Content = placeholder.TweedeAccommodatie?.Omschrijving });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_FREEFIELD1", Content = placeholder.TweedeAccommodatie?.Vrijveld1 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_FREEFIELD2", Content = placeholder.TweedeAccommodatie?.Vrijveld2 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_FREEFIELD3", Content = placeholder.TweedeAccommodatie?.Vrijveld3 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_FREEFIELD4", Content = placeholder.TweedeAccommodatie?.Vrijveld4 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_FREEFIELD5", Content = placeholder.TweedeAccommodatie?.Vrijveld5 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_RESERVATIONGROUP", Content = placeholder.TweedeAccommodatie?.ReservationGroup });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_DESCRIPTIONSHORT", Content = placeholder.TweedeAccommodatie?.KorteOmschrijving });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_DESCRIPTIONONLINE", Content = placeholder.TweedeAccommodatie?.OnlineOmschrijving });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_TITLE1", Content = placeholder.TweedeAccommodatie?.Titel1 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_TITLE2", Content = placeholder.TweedeAccommodatie?.Titel2 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_TITLE3", Content = placeholder.TweedeAccommodatie?.Titel3 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_DESCRIPTION1", Content = placeholder.TweedeAccommodatie?.Omschrijving1 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_DESCRIPTION2", Content = placeholder.TweedeAccommodatie?.Omschrijving2 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_DESCRIPTION3", Content = placeholder.TweedeAccommodatie?.Omschrijving3 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_CODE", Content = placeholder.TweedeAccommodatie?.Code });
            // The second accommodation's six image entries follow the same no-fallback rule as the
            // first accommodation's images.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_IMAGE1400", Content = placeholder.TweedeAccommodatie?.AccommodatieAfbeelding1400 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_IMAGE800", Content = placeholder.TweedeAccommodatie?.AccommodatieAfbeelding800 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_IMAGE200", Content = placeholder.TweedeAccommodatie?.AccommodatieAfbeelding200 });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_IMAGESMALL", Content = placeholder.TweedeAccommodatie?.AccommodatieAfbeeldingSmall });
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_IMAGEMEDIUM", Content = placeholder.TweedeAccommodatie?.AccommodatieAfbeeldingMedium });
            // This is the final Add. Because entries are appended in source order, the list ends
            // with the second accommodation's large image, and a caller iterating mergeVars sees
            // the names in exactly the order written here.
            mergeVars.Add(new MandrillMergeVar { Name = "GARROFEN_ACCOMMODATION2_IMAGELARGE", Content = placeholder.TweedeAccommodatie?.AccommodatieAfbeeldingLarge });
        }
    }
}
