/*
 * Photo request DTO for ServiceStack. The Route attributes bind POST to /listing_photos/ for
 * creation and PUT or DELETE to /listing_photos/{photo_id}/, filling the path segment from the
 * photo_id property.
 */
using ServiceStack;
using System.Runtime.Serialization;

namespace Garrofen.Airbnb.Models
{
    [Route("/listing_photos/", "POST")]
    [Route("/listing_photos/{photo_id}/", "PUT DELETE")]
    [DataContract]
    public class AirbnbPhoto
    {
        [DataMember]
        public string category { get; set; }
        [DataMember]
        public string photo_id { get; set; }
        [DataMember]
        public string listing_id { get; set; }
        [DataMember]
        public string image { get; set; }
        [DataMember]
        public string caption { get; set; }
        [DataMember]
        public string room_id { get; set; }
        [DataMember]
        public string amenity { get; set; }
        [DataMember]
        public int sort_order { get; set; }
        /// <summary>
        /// hashcode and afbId are serialized with the photo but not computed here.
        /// </summary>
        [DataMember]
        public int hashcode { get; set; }
        [DataMember]
        public int afbId { get; set; }
    }
}
