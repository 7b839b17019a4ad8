/*
 * Links one promotion to one accommodation by their integer ids. Both navigations are kept out of
 * serialization, so only the ids are written.
 */
using Garrofen.Data.Interfaces;
using System.Runtime.Serialization;

namespace Garrofen.Data.Models
{
    public class ActieAccommodatie : IBusinessEntity
    {
        public int ID { get; set; }
        public int Actie { get; set; }
        public int Accommodatie { get; set; }

        [IgnoreDataMember]
        public virtual Accommodatie Accommodatie1 { get; set; }

        [IgnoreDataMember]
        public virtual Actie Actie1 { get; set; }
    }
}
