/*
 * Serializable reply holding a list of BookedPeriod entries in Result.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;
using Garrofen.Dto;

namespace Garrofen.Api.Responses
{
  [DataContract]
  public class GetBookedPeriodsResponse
  {
    [DataMember]
    public List<BookedPeriod> Result { get; set; }
  }
}
