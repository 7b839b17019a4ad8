/*
 * Returns a list of ReservationBaseInfo items from Online.Models as its only member, Result.
 */
using Garrofen.Online.Models;
using ServiceStack;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Api.Responses
{
    [DataContract]
    public class GetReservationsResponse
    {
        [DataMember]
        public List<ReservationBaseInfo> Result { get; set; }
    }
}
