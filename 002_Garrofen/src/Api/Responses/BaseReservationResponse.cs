/*
 * Serializable wrapper for one Reservation. The constructor fills Result with an empty
 * Reservation, so a new response never starts with null.
 */
using System.Runtime.Serialization;
using Garrofen.Dto;

namespace Garrofen.Api.Responses
{
    [DataContract]
    public class BaseReservationResponse
    {
        public BaseReservationResponse()
        {
            Result = new Reservation();
        }

        [DataMember]
        public Reservation Result { get; set; }
    }
}
