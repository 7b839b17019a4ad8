/*
 * Report copy of one extra-cost definition: code, descriptions, unit, price including VAT, and
 * flags for automatic adding, paying on arrival and taking over discount, plus price kind, VAT
 * rate and ledger account.
 */
namespace Garrofen.Business.Interfaces.Models.Reports
{
    public class KostenPlaceholder
    {
        public string NederlandseOmschrijving { get; set; }
        public int Id { get; set; }
        public string Code { get; set; }
        public string Omschrijving { get; set; }
        public string Eenheid { get; set; }
        public decimal PrijsInclusiefBtw { get; set; }
        public bool AltijdToevoegen { get; set; }
        public bool PayOnArrival { get; set; }
        public bool KortingOvernemen { get; set; }
        /// <summary>
        /// PrijsSoort, BtwPercentage and Grootboekrekening are nullable, so a report must allow for
        /// a missing value.
        /// </summary>
        public Data.Models.PrijsSoort? PrijsSoort { get; set; }
        public long? BtwPercentage { get; set; }
        public string Memo { get; set; }
        public string Groep { get; set; }
        public int? Grootboekrekening { get; set; }
        public bool OmzetVoorEigenaar { get; set; }
    }
}
