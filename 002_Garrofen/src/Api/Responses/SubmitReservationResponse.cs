/*
 * Adds no members and exposes BaseReservationResponse under its own contract name.
 */
using Garrofen.Api.Responses;
using System.Runtime.Serialization;
namespace Garrofen.Api.Responses
{
    [DataContract]
    public class SubmitReservationResponse : BaseReservationResponse
    {
      
    }
}
