/*
 * Serializable reply holding a list of ExtraCost entries in Result.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;
using Garrofen.Dto;

namespace Garrofen.Api.Responses
{
  [DataContract]
  public class GetExtraCostsResponse
  {
    [DataMember]
    public List<ExtraCost> Result { get; set; }
  }
}
