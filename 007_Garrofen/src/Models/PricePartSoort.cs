namespace Garrofen.Models
{
    /// <summary>
    ///     Soort van (toe)publicatie voor de actie op de reservering.
    /// </summary>
    public enum PricePartSoort
    {
        /// <summary>
        ///     Rateplan
        /// </summary>
        Rateplan = 4,

        /// <summary>
        ///     Arrangement
        /// </summary>
        Arrangement = 5,

        /// <summary>
        ///     Kortingsactie op accommodatie.
        /// </summary>
        KortingBedrag = 2,

        /// <summary>
        ///     Kortingsactie op accommodatie als percentage van de prijs.
        /// </summary>
        KortingPercentage = 3,

        /// <summary>
        ///     Bedrag voor korting.
        /// </summary>
        ActieBedrag = 0,

        /// <summary>
        ///     Percentage van de prijs voor actie.
        /// </summary>
        ActiePercentage = 1
    }
}
