/*
 * Serializable reply holding a list of Availability entries in Result.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;
using Garrofen.Dto;

namespace Garrofen.Api.Responses
{
  [DataContract]
  public class GetAvailabilityPerGroupResponse
  {
    [DataMember]
    public List<Availability> Result { get; set; }
  }
}
