/*
 * Links an extra cost to a package, with its own price and a flag marking that price as a
 * percentage discount. The cost navigation is serialized, but the package navigation is not.
 */
using Garrofen.Data.Interfaces;
using System.Runtime.Serialization;

namespace Garrofen.Data.Models
{
    public class ArrangementExtraKosten : IBusinessEntity
    {
        public int ID { get; set; }

        public int Arrangement { get; set; }

        public int ExtraKosten { get; set; }
        public decimal Prijs { get; set; }
        public bool isPercentageDiscount { get; set; }

        [IgnoreDataMember]
        public virtual Arrangement Arrangement1 { get; set; }
        public virtual ExtraKosten ExtraKosten1 { get; set; }
    }
}
