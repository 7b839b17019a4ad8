/*
 * Links a Rateplan to a cost item named only by CostID, with no navigation to the cost itself.
 */
using Garrofen.Data.Interfaces;
using System.Runtime.Serialization;

namespace Garrofen.Data.Models
{
    public class RateplanCosts : IBusinessEntity
    {
        public int ID { get; set; }
        public int RatePlanID { get; set; }
        public int CostID { get; set; }
        [IgnoreDataMember]
        public virtual Rateplan Rateplan { get; set; }
    }
}
