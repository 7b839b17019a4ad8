/*
 * Serializable reply carrying the details of a single object.
 */
using System.Runtime.Serialization;
using Garrofen.Dto;

namespace Garrofen.Api.Responses
{
  [DataContract]
  public class GetObjectDetailsResponse
  {
    [DataMember]
    public ObjectDetails Result { get; set; }
  }
}
