/*
 * Serializable reply listing Rateplan entries in Result.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;
using Garrofen.Dto;

namespace Garrofen.Api.Responses
{
  [DataContract]
  public class GetRateplansResponse
  {
    [DataMember]
    public List<Rateplan> Result { get; set; }
  }
}
