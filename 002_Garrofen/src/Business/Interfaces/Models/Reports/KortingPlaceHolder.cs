/*
 * Report item for one discount: name, description, amount and the IsActie flag.
 */
namespace Garrofen.Business.Interfaces.Models.Reports
{
    public class KortingPlaceHolder
    {
        public string Naam { get; set; }
        public decimal Bedrag { get; set; }
        public string Omschrijving { get; set; }
        public bool IsActie { get; set; }
    }
}
