/*
 * Holds one promotion's description for one language. The promotion navigation is ignored when
 * serializing, but the Taal navigation is not.
 */
using Garrofen.Data.Interfaces;
using System.Runtime.Serialization;

namespace Garrofen.Data.Models
{
    public class ActieOmschrijving : IBusinessEntity
    {
        public int ID { get; set; }
        public int Actie { get; set; }
        public int Land { get; set; }
        public string Omschrijving { get; set; }

        [IgnoreDataMember]
        public virtual Actie Actie1 { get; set; }
        public virtual Taal Taal { get; set; }
    }
}
