/*
 * Serializable reply carrying a single Settings object in Result.
 */
using System.Runtime.Serialization;
using Garrofen.Dto;

namespace Garrofen.Api.Responses
{
  [DataContract]
  public class GetSettingsResponse
  {
    [DataMember]
    public Settings Result { get; set; }
  }
}
