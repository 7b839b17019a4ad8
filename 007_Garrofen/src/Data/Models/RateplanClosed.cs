/*
 * Marks one Datum as closed or open for a Rateplan and accommodation; since Closed is a flag, a
 * row can exist with it false.
 */
using Garrofen.Data.Interfaces;
using System;
using System.Runtime.Serialization;

namespace Garrofen.Data.Models
{
    public class RateplanClosed : IBusinessEntity
    {
        public int ID { get; set; }
        public int RatePlanID { get; set; }
        public DateTime Datum { get; set; }
        public bool Closed { get; set; }

        public int AccommodationId { get; set; }

        [IgnoreDataMember]
        public virtual Rateplan Rateplan { get; set; }
    }
}
