/*
 * Links a Rateplan to a price by PriceID; no navigation to Prijs exists, so that side is resolved
 * by ID.
 */
using Garrofen.Data.Interfaces;
using System.Runtime.Serialization;

namespace Garrofen.Data.Models
{
    public class RateplanPrice : IBusinessEntity
    {
        public int ID { get; set; }
        public int RatePlanID { get; set; }
        public int PriceID { get; set; }
        [IgnoreDataMember]
        public virtual Rateplan Rateplan { get; set; }
    }
}
