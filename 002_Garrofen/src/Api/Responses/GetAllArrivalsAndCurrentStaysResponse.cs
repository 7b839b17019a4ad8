/*
 * Serializable list of ReservationData. The constructor starts Result as an empty list, so a new
 * response never holds null.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;
using Garrofen.Dto;

namespace Garrofen.Api.Responses
{
  [DataContract]
  public class GetAllArrivalsAndCurrentStaysResponse
  {
    public GetAllArrivalsAndCurrentStaysResponse()
    {
      Result = new List<ReservationData>();
    }

    [DataMember]
    public List<ReservationData> Result { get; set; }

  }
}
