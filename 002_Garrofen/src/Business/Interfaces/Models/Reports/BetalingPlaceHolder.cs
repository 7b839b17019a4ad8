using System;

namespace Garrofen.Business.Interfaces.Models.Reports
{
    /// <summary>
    /// One payment belonging to a reservation.
    /// </summary>
    public class BetalingPlaceHolder
    {
        /// <summary>
        /// Datum van de betaling.
        /// </summary>
        public DateTime Datum { get; set; }

        /// <summary>
        /// Bedrag van de betaling.
        /// </summary>
        public decimal Bedrag { get; set; }

        /// <summary>
        /// Via van de betaling
        /// </summary>
        public string Via { get; set; }

        /// <summary>
        /// Referentie betaling
        /// </summary>
        public string Referentie { get; set; }
    }
}
