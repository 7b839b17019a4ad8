/*
 * Request type that carries every AvailabilitySetting field plus listing_id and asks for an
 * AvailabilitySetting back.
 */
using Garrofen.Airbnb.Models;
using ServiceStack;
using System.Runtime.Serialization;

namespace Garrofen.Airbnb
{
    [DataContract]
    public class GetAvailabilitySettings : AvailabilitySetting, IReturn<AvailabilitySetting>
    {
        [DataMember]
        public string listing_id { get; set; }
    }
}
