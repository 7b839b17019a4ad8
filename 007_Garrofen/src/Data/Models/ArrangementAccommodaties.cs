/*
 * Links one package to one accommodation by integer ids. Both navigations are excluded from
 * serialization, so only the ids are written.
 */
using Garrofen.Data.Interfaces;
using System.Runtime.Serialization;

namespace Garrofen.Data.Models
{
    public class ArrangementAccommodaties : IBusinessEntity
    {
        public int ID { get; set; }
        public int Arrangement { get; set; }
        public int Accommodatie { get; set; }

        [IgnoreDataMember]
        public virtual Accommodatie Accommodatie1 { get; set; }

        [IgnoreDataMember]
        public virtual Arrangement Arrangement1 { get; set; }
    }
}
