/*
 * A flat property bag with no logic of its own. Every member is an auto-property that keeps its
 * type's default until set, so a row built with an object initializer carries only what the
 * initializer gives it.
 */
using System;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Flat overview row for a reservation with its customer, invoice and guest-count fields.
    /// </summary>
    internal class ReservationsWebView
    {
        /// <summary>
        /// The explicit parameterless constructor keeps the class creatable with an object
        /// initializer.
        /// </summary>
        public ReservationsWebView() { }
        public int Reserveringnummer { get; set; }
        /// <summary>
        /// Nullable, so a row can stand for a reservation that has no invoice number; Factuurdatum
        /// is nullable too.
        /// </summary>
        public int? Factuurnummer { get; set; }
        public int Status { get; set; }
        public string Contactpersoon { get; set; }
        public string Bedrijfsnaam { get; set; }
        public string Adres { get; set; }
        public string Adres2 { get; set; }
        public string Postcode { get; set; }
        public string Woonplaats { get; set; }
        public string Email { get; set; }
        public string Telefoonmobiel { get; set; }
        public string Telefoonthuis { get; set; }
        public string IBAN { get; set; }
        public int Taal { get; set; }
        public string ExtraKostenCodes { get; set; }
        /// <summary>
        /// Betaald and Openstaand are plain decimals, so an unset amount reads as 0, while
        /// Totaalinclusiefbtw below can be null.
        /// </summary>
        public decimal Betaald { get; set; }
        public decimal Openstaand { get; set; }
        public DateTime? Factuurdatum { get; set; }
        public string Touroperator { get; set; }
        public string Externreserveringnummer { get; set; }
        public string Bron { get; set; }
        public string Gevondenvia { get; set; }
        public string Eigenkenmerk { get; set; }
        public string Vrijveld1 { get; set; }
        public string Vrijveld2 { get; set; }
        public string Vrijveld3 { get; set; }
        public string Vrijveld4 { get; set; }
        public string Vrijveld5 { get; set; }
        public int Land { get; set; }
        /// <summary>
        /// Not nullable: an unset date reads as DateTime.MinValue.
        /// </summary>
        public DateTime Aankomstdatum { get; set; }
        public DateTime Vertrekdatum { get; set; }
        public int? AantalPersonen { get; set; }
        public string AccommodatieNamen { get; set; }
        public decimal? Totaalinclusiefbtw { get; set; }
        public DateTime? Datumtijdlaatstgewijzigd { get; set; }
        public int ID { get; set; }
        public bool Ingechecked { get; set; }
        public int KlantID { get; set; }
        public int? FactuurKlantID { get; set; }
        public int? Klanttype { get; set; }
        public int? Kleur { get; set; }
        /// <summary>
        /// The per-group counts are plain ints that default to 0, kept apart from the nullable
        /// AantalPersonen; nothing here makes them add up to it.
        /// </summary>
        public int Volwassen { get; set; }
        public int Jongeren { get; set; }

        public int Kind { get; set; }
        public int Baby { get; set; }
        public int Senior { get; set; }
        public DateTime? Datum { get; set; }
        public string Groep { get; set; }

    }
}
