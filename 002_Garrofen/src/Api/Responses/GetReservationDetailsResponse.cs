/*
 * Returns one ReserveringPlaceholder, a business-layer report model, directly as the API Result.
 */
using Garrofen.Business.Interfaces.Models.Reports;
using System.Runtime.Serialization;

namespace Garrofen.Api.Responses
{
    [DataContract]
    public class GetReservationDetailsResponse
    {
        [DataMember]
        public ReserveringPlaceholder Result { get; set; }
    }
}
