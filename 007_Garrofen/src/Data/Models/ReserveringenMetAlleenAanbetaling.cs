/*
 * Holds one flat reservation and invoice record: a customer number, stay dates, reservation and
 * invoice numbers, several status dates, a journal entry id and a set of totals. It has no
 * navigation properties and no logic, so each value is read exactly as stored.
 */
using Garrofen.Data.Interfaces;
using System;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;

namespace Garrofen.Data.Models
{
    public class ReserveringenMetAlleenAanbetaling : IBusinessEntity
    {
        public int ID { get; set; }

        /// <summary>
        /// Klant is a plain integer with no navigation property, so loading the customer takes a
        /// separate lookup by this value.
        /// </summary>
        public int Klant { get; set; }

        public int? AantalPersonen { get; set; }

        public DateTime Aankomstdatum { get; set; }

        public DateTime Vertrekdatum { get; set; }

        public int? Reserveringnummer { get; set; }

        public int? Factuurnummer { get; set; }

        public DateTime? Vervaldatum { get; set; }

        public DateTime? Datum { get; set; }


        public string Memo { get; set; }

        /// <summary>
        /// Status is a non-nullable int, so an unset record reads as 0.
        /// </summary>
        public int Status { get; set; }

        public DateTime? DatumTijdLaatstGewijzigd { get; set; }

        public int? JournaalpostId { get; set; }

        public DateTime? Bevestigingdatum { get; set; }

        public DateTime? Factuurdatum { get; set; }

        public DateTime? Annuleringdatum { get; set; }

        /// <summary>
        /// Each total is nullable, so a missing amount stays null rather than 0, and any sum over
        /// these must handle null.
        /// </summary>
        public decimal? TotaalInclusiefBtw { get; set; }
        public decimal? TotaalExclusiefBtw { get; set; }
        public decimal? TotaalBtwLaag { get; set; }
        public decimal? TotaalBtwHoog { get; set; }
        public decimal? TotaalbtwOverig { get; set; }
        public decimal? TotaalBtwNul { get; set; }
    }
}
