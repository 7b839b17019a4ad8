/*
 * Serializable reply listing Country entries in Result.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;
using Garrofen.Dto;

namespace Garrofen.Api.Responses
{
  [DataContract]
  public class GetCountriesResponse
  {
    [DataMember]
    public List<Country> Result { get; set; }

  }
}
