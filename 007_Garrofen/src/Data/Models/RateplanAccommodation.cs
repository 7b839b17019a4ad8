/*
 * Links one Rateplan to one accommodation by AccommodationID; the back-reference is not
 * serialized, so a serialized plan does not loop through it.
 */
using Garrofen.Data.Interfaces;
using System.Runtime.Serialization;

namespace Garrofen.Data.Models
{
    public class RateplanAccommodation : IBusinessEntity
    {
        public int ID { get; set; }
        public int RateplanID { get; set; }
        public int AccommodationID { get; set; }
        [IgnoreDataMember]
        public virtual Rateplan Rateplan { get; set; }
    }
}
