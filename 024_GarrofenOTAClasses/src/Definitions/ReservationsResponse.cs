/*
 * Response type that adds no members to its messaging base response.
 */
using System.Runtime.Serialization;
using Garrofen.Messaging;

namespace Garrofen.OTA.Classes.Definitions
{
    [DataContract]
    public class ReservationsResponse : BaseResponse
    {
    }
}
