namespace Garrofen.Business.Interfaces.Models.Reports
{
    /// <summary>
    /// One total line in the VAT report.
    /// </summary>
    public class BtwReportPlaceholder
    {
        /// <summary>
        /// Soort totaal, bijv. Sub, Tot, Bet, Res
        /// </summary>
        public string Soort { get; set; }

        /// <summary>
        /// 'Beschrijving' van het totaal.
        /// </summary>
        public string Beschrijving { get; set; }

        /// <summary>
        /// Totaalbedrag inclusief BTW.
        /// </summary>
        public decimal TotaalIncl { get; set; }

        /// <summary>
        /// Totaalbedrag exclusief BTW.
        /// </summary>
        public decimal TotaalExcl { get; set; }

        /// <summary>
        /// BTW percentage.
        /// </summary>
        public decimal BtwPerc { get; set; }

        /// <summary>
        /// BTW bedrag.
        /// </summary>
        public decimal BtwBedrag { get; set; }
    }
}
