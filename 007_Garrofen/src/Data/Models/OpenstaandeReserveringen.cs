/*
 * Carries a flat set of booking figures: customer number, guest count, stay dates, booking and
 * invoice numbers, status, and confirmation, invoice and cancellation dates. It also holds totals
 * with VAT split into low, high, other and zero bands. Unlike Reservering it has no navigation
 * properties or derived members, so nothing is computed on read.
 */
using Garrofen.Data.Interfaces;
using System;


namespace Garrofen.Data.Models
{
    public class OpenstaandeReserveringen : IBusinessEntity
    {
        public Int32 ID { get; set; }
        public Int32 Klant { get; set; }
        public Int32? AantalPersonen { get; set; }
        public DateTime Aankomstdatum { get; set; }
        public DateTime Vertrekdatum { get; set; }
        public Int32? Reserveringnummer { get; set; }
        public Int32? Factuurnummer { get; set; }
        public DateTime? Vervaldatum { get; set; }
        public DateTime? Datum { get; set; }
        public String Memo { get; set; }
        public Int32 Status { get; set; }
        public DateTime? DatumTijdLaatstGewijzigd { get; set; }
        public Int32? JournaalpostId { get; set; }
        public DateTime? Bevestigingdatum { get; set; }
        public DateTime? Factuurdatum { get; set; }
        public DateTime? Annuleringdatum { get; set; }
        public Decimal? TotaalInclusiefBtw { get; set; }
        public Decimal? TotaalExclusiefBtw { get; set; }
        public Decimal? TotaalBtwLaag { get; set; }
        public Decimal? TotaalBtwHoog { get; set; }
        public Decimal? TotaalbtwOverig { get; set; }
        public Decimal? TotaalBtwNul { get; set; }
    }
}
