using System.Runtime.Serialization;

namespace Garrofen.Api.Responses
{
    /// <summary>
    /// DepartureData under its own contract name, with the key card (pin) of the stay.
    /// </summary>
    [DataContract]
    public class ReservationData : DepartureData
    {
        [DataMember] public string KeyCard { get; set; }
    }
}
