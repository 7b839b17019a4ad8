/*
 * Joins one promotion to one price by id. Serializing includes the Prijs navigation but skips the
 * Actie one.
 */
using Garrofen.Data.Interfaces;
using System.Runtime.Serialization;

namespace Garrofen.Data.Models
{
    public class ActiePrijs : IBusinessEntity
    {
        public int ID { get; set; }
        public int PrijsId { get; set; }
        public int ActieId { get; set; }
        virtual public Prijs Prijs { get; set; }

        [IgnoreDataMember]
        virtual public Actie Actie { get; set; }
    }
}
