/*
 * Serializable response whose single member carries a list of Partner objects from the
 * Garrofen.Dto.TOR namespace.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Dto.Responses
{
    [DataContract]
    public class GetAccommodationsTorResponse
    {
        [DataMember]
        public List<Garrofen.Dto.TOR.Partner> AccommodationsTor { get; set; }
    }
}
