namespace Garrofen.Business.Interfaces.Models.Reports
{
    /// <summary>
    /// Placeholder voor een bezettingsgraad object
    /// </summary>
    public class BezettingsgraadBase
    {
        /// <summary>
        /// Omschrijving van het object
        /// </summary>
        public string Omschrijving { get; set; }

        /// <summary>
        /// Het percentage verhuurd
        /// </summary>
        public decimal PercentageVerhuurd { get; set; }

        /// <summary>
        /// Het totaal aantal te verhuren dagen; aantal objecten (per groep) * aantal aanwezige dagen in de gespecificeerde periode
        /// </summary>
        public int TotaalAantalDagen { get; set; }

        /// <summary>
        /// Het totaal aantal verhuurde dagen
        /// </summary>
        public int AantalDagenVerhuurd { get; set; }

        /// <summary>
        /// The theoretical rent and the actual rent for the same scope as the day counts.
        /// </summary>
        public decimal TheoretischeHuur { get; set; }

        public decimal WerkelijkeHuur { get; set; }
    }
}
