namespace Garrofen.Business.Interfaces.Models.Reports
{
    /// <summary>
    /// Report model pairing an amount, Bedragkorting, and a Percentage with Naam and Omschrijving.
    /// </summary>
    public class ActiePlaceHolder
    {
        public decimal Bedragkorting { get; set; }

        public decimal Percentage { get; set; }

        public string Omschrijving { get; set; }

        public string Naam { get; set; }
    }
}
