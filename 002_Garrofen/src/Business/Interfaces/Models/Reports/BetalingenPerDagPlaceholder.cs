using System;

namespace Garrofen.Business.Interfaces.Models.Reports
{
    /// <summary>
    /// One payment in the payments-per-day report.
    /// </summary>
    public class BetalingenPerDagPlaceholder
    {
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
    }
}
