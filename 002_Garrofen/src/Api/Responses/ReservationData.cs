using System.Runtime.Serialization;

namespace Garrofen.Api.Responses
{
    /// <summary>
    /// Adds no members. It has the same shape as DepartureData under its own contract name.
    /// </summary>
    [DataContract]
    public class ReservationData : DepartureData
    {
    }
}
