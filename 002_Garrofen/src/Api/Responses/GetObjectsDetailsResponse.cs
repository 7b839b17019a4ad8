/*
 * Serializable reply with an ObjectDetails sequence and a TotalItems count that is set separately
 * from that sequence.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;
using Garrofen.Dto;

namespace Garrofen.Api.Responses
{
  [DataContract]
  public class GetObjectsDetailsResponse
  {
    [DataMember]
    public IEnumerable<ObjectDetails> Result { get; set; }
    
    [DataMember]
    public int TotalItems { get; set; }
  }
}
