namespace Garrofen.Business.Interfaces.Models.Reports
{
    /// <summary>
    /// An arrangement with its name and two descriptions.
    /// </summary>
    public class ArrangementPlaceHolder
    {
        /// <summary>
        /// Naam van het arrangement.
        /// </summary>
        public string Naam { get; set; }

        /// <summary>
        /// 'Korte omschrijving' van het arrangement, dit is het veld HBEZ_BESCHR1
        /// </summary>
        public string Omschrijving { get; set; }

        /// <summary>
        /// 'Omschrijving' van het arrangement, dit is het veld HBEZ_BESCHR2
        /// </summary>
        public string Beschijving { get; set; }
    }
}
