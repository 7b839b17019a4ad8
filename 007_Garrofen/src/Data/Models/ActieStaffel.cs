/*
 * One tier of a promotion: a count with its kind and a discount amount with its kind. It is tied
 * to the promotion by integer id, and the promotion navigation is excluded from serialization.
 */
using Garrofen.Data.Interfaces;
using System.Runtime.Serialization;

namespace Garrofen.Data.Models
{
    public class ActieStaffel : IBusinessEntity
    {
        public int ID { get; set; }

        public int Actie { get; set; }

        public int Aantal { get; set; }

        public ActieStaffelSoort ActieStaffelSoort { get; set; }

        public decimal AantalKorting { get; set; }

        public StaffelKortingSoort KortingSoort { get; set; }

        [IgnoreDataMember]
        public virtual Actie Actie1 { get; set; }
    }
}
