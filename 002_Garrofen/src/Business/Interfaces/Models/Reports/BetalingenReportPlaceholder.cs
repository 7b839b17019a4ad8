using System;

namespace Garrofen.Business.Interfaces.Models.Reports
{
    /// <summary>
    /// One payment line joined with the data of its reservation.
    /// </summary>
    public class BetalingenReportPlaceholder
    {
        /// <summary>
        /// 'ResNr' van de reservering.
        /// </summary>
        public int? Reserveringsnummer { get; set; }

        /// <summary>
        /// 'ResID' van de reservering.
        /// </summary>
        public int ReserveringsID { get; set; }

        /// <summary>
        /// 'FactNr' van de reservering. Null wanneer er geen factuur uitgeschreven is.
        /// </summary>
        public int? Factuurnummer { get; set; }

        /// <summary>
        /// 'FactDatum' van de reservering. Null wanneer er geen factuur uitgeschreven is.
        /// </summary>
        public DateTime? Factuurdatum { get; set; }

        /// <summary>
        /// 'ResArr' van de reservering. Aankomstdatum.
        /// </summary>
        public DateTime Aankomstdatum { get; set; }

        /// <summary>
        /// 'ResDep' van de reservering. Aankomstdatum.
        /// </summary>
        public DateTime Vertrekdatum { get; set; }

        /// <summary>
        /// 'IncBTW' van de reservering. Totaal reserveringsbedrag inclusief BTW.
        /// </summary>
        public decimal TotaalInclusiefBtw { get; set; }

        /// <summary>
        /// Datum wanneer de huur in ontvangst is genomen
        /// </summary>
        public DateTime Betalingsdatum { get; set; }

        /// <summary>
        /// De wijze van betaling
        /// </summary>
        public string Betaalwijze { get; set; }

        /// <summary>
        /// Bedrag van de betaling
        /// </summary>
        public decimal Bedrag { get; set; }

        /// <summary>
        /// Referentie van de betaling
        /// </summary>
        public string Referentie { get; set; }

        /// <summary>
        /// Reservering waarbij de betaling hoort
        /// </summary>
        public ReserveringPlaceholder Reservering { get; set; }
    }
}
