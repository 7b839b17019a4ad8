/*
 * Stores a name linked to one ReserveringGroep and one Taal, each kept as an integer key plus a
 * navigation property.
 */
using Garrofen.Data.Interfaces;

namespace Garrofen.Data.Models
{
    public class ReserveringGroepOmschrijving : IBusinessEntity
    {
        public int ID { get; set; }

        public string Naam { get; set; }

        public int ReserveringGroepID { get; set; }

        public int TaalID { get; set; }

        public virtual ReserveringGroep Groep { get; set; }

        public virtual Taal Taal { get; set; }
    }
}
