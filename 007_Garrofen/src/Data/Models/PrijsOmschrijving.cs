/*
 * Holds one Omschrijving text for a Prijs in one Taal, reachable both by the ID columns and by
 * navigation properties.
 */
using Garrofen.Data.Interfaces;

namespace Garrofen.Data.Models
{
    public class PrijsOmschrijving : IBusinessEntity
    {
        public int ID { get; set; }
        public int PrijsID { get; set; }
        public int TaalID { get; set; }
        public string Omschrijving { get; set; }
        public virtual Prijs Prijs { get; set; }
        public virtual Taal Taal { get; set; }
    }
}
