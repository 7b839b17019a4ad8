/*
 * Carries one nullable DateTime as Result, so an absent date serializes as null.
 */
using ServiceStack;
using System;
using System.Runtime.Serialization;

namespace Garrofen.Api.Responses
{
    [DataContract]
    public class GetLastReservationChangeDateAuthResponse
    {
        [DataMember]
        public DateTime? Result { get; set; }
    }
}
