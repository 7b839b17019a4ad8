/*
 * Serializable reply listing Language entries in Result.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;
using Garrofen.Dto;

namespace Garrofen.Api.Responses
{
  [DataContract]
  public class GetLanguagesResponse
  {
    [DataMember]
    public List<Language> Result { get; set; }
  }
}
