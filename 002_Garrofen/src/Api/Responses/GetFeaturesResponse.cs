/*
 * Serializable reply holding a list of FeatureGroup entries in Result.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;
using Garrofen.Dto;

namespace Garrofen.Api.Responses
{
  [DataContract]
  public class GetFeaturesResponse
  {
    [DataMember]
    public List<FeatureGroup> Result { get; set; }
  }
}
