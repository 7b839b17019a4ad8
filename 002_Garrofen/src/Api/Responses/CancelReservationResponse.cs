/*
 * Serializable reply that only reports whether a cancellation succeeded.
 */
using System.Runtime.Serialization;

namespace Garrofen.Api.Responses
{
  [DataContract]
  public class CancelReservationResponse
  {
    [DataMember]
    public bool Success { get; set; }
  }
}
