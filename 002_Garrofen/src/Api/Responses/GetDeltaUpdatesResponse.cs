/*
 * Serializable delta reply with two lists: Availability entries, and FreePeriod entries exposed as
 * Prices.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;
using Garrofen.Dto;

namespace Garrofen.Api.Responses
{
  [DataContract]
  public class GetDeltaUpdatesResponse
  {
    [DataMember]
    public List<Availability> Availability { get; set; }

    [DataMember]
    public List<FreePeriod> Prices { get; set; }
  }
}
