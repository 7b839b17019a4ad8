/*
 * Reply holding a list of OnlineAcceptanceTerms entries in Result.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;
using Garrofen.Dto;

namespace Garrofen.Api.Responses
{
  public class GetOnlineAcceptanceTermsResponse
  {
    [DataMember]
    public List<OnlineAcceptanceTerms> Result { get; set; }
  }
}
