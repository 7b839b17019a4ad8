/*
 * Serializable reply holding a list of BookablePeriod entries in Result.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;
using Garrofen.Dto;

namespace Garrofen.Api.Responses
{
  [DataContract]
  public class GetBookablePeriodsResponse
  {
    [DataMember]
    public List<BookablePeriod> Result { get; set; }
  }
}
