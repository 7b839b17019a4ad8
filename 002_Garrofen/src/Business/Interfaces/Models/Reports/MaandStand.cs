namespace Garrofen.Business.Interfaces.Models.Reports
{
    /// <summary>
    /// Month aggregate model for MaandStand report.
    /// </summary>
    public class MaandStand
    {
        /// <summary>
        /// Year of the figures; the last-year fields hold the same month of the previous year.
        /// </summary>
        public int Jaar { get; set; }

        /// <summary>
        /// Number of Reservations (rows).
        /// </summary>
        public int ReservationCount { get; set; }

        /// <summary>
        /// Aggregated Nights of all the Reservations.
        /// </summary>
        public int NumberOfNights { get; set; }

        /// <summary>
        /// Number of Reservations last year (rows).
        /// </summary>
        public int ReservationCountLastYear { get; set; }

        /// <summary>
        /// Aggregated Nights of all the Reservations last year.
        /// </summary>
        public int NumberOfNightsLastYear { get; set; }


        /// <summary>
        /// Month name
        /// </summary>
        public string Naam { get; set; }
        /// <summary>
        /// Aggregated Revenue
        /// </summary>
        public decimal HuurOmzet { get; set; }
        /// <summary>
        /// Aggregated Revenue Owner
        /// </summary>
        public decimal HuurEigenaren { get; set; }
        /// <summary>
        /// Aggregated Revenue Last Minute Owners
        /// </summary>
        public decimal HuurEigenarenLastMinute { get; set; }

        /// <summary>
        /// Aggregated Revenue Total
        /// </summary>
        public decimal Totaal { get; set; }

        /// <summary>
        /// Aggregated Revenue Last year
        /// </summary>
        public decimal HuurOmzetVorigJaar { get; set; }
        /// <summary>
        /// Aggregated Revenue Owners Last year
        /// </summary>
        public decimal HuurEigenarenVorigJaar { get; set; }
        /// <summary>
        /// Aggregated Revenue Last Minute Owners last year
        /// </summary>
        public decimal HuurEigenarenVorigJaarLastMinute { get; set; }
        /// <summary>
        /// Aggregated Revenue Total Last year
        /// </summary>
        public decimal TotaalVorigJaar { get; set; }

        /// <summary>
        /// ABSOLUTE Difference between Both Years
        /// </summary>
        public decimal VerschilBedrag { get; set; }
        /// <summary>
        /// RELATIVE Difference between Both Years
        /// </summary>
        public decimal VerschilIndex { get; set; }


        /// <summary>
        /// The Target filled in for this month
        /// </summary>
        public decimal Target { get; set; }

        /// <summary>
        /// ABSOLUTE Difference between Revenue and the set Target.
        /// </summary>
        public decimal TargetTodoBedrag { get; set; }
        /// <summary>
        /// RELATIVE Difference between Revenue and the set Target.
        /// </summary>
        public decimal TargetTodoIndex { get; set; }
    }
}
