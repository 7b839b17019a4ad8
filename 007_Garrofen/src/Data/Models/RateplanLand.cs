/*
 * Holds a Rateplan's Omschrijving and Beschrijving in one Taal; the Taal is serialized with it,
 * the parent plan is not.
 */
using Garrofen.Data.Interfaces;
using System.Runtime.Serialization;

namespace Garrofen.Data.Models
{
    public class RateplanLand : IBusinessEntity
    {
        public int ID { get; set; }
        public int TaalID { get; set; }
        public string Omschrijving { get; set; }
        public string Beschrijving { get; set; }
        public int RateplanID { get; set; }
        [IgnoreDataMember]
        public virtual Rateplan Rateplan { get; set; }
        public virtual Taal Taal { get; set; }
    }
}
