/*
 * Room models for listings. RoomAmenity and AirbnbRoom compute content hash codes, and
 * ListingRoomResult wraps a ListingRoom with an id. AirbnbRoom is the ServiceStack request DTO,
 * routed to POST /listing_rooms/ or to PUT and DELETE with listing_id and room_id in the path.
 */
using ServiceStack;
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Airbnb.Models
{
    public class RoomAmenity
    {
        public string type { get; set; }
        public int quantity { get; set; }
        /// <summary>
        /// The hash depends only on type and quantity, so two amenities with equal values hash
        /// alike.
        /// </summary>
        public override int GetHashCode()
        {
            return (type, quantity).GetHashCode();
        }
    }

    public class ListingRoom
    {
        public List<Bed> beds { get; set; }
        public string id { get; set; }
        public string listing_id { get; set; }
        public List<object> room_amenities { get; set; }
        public int room_number { get; set; }
        public string room_type { get; set; }
        public bool is_private { get; set; }
    }

    public class ListingRoomResult
    {
        public ListingRoom listing_room { get; set; }
        public string id { get; set; }
    }


    [DataContract]
    [Route("/listing_rooms/", "POST")]
    [Route("/listing_rooms/{listing_id}/{room_id}/", "PUT DELETE")]
    public class AirbnbRoom
    {
        /// <summary>
        /// Both lists start empty so GetHashCode can iterate them; assigning null to either makes
        /// it throw.
        /// </summary>
        public AirbnbRoom()
        {
            this.room_amenities = new List<RoomAmenity>();
            this.beds = new List<Bed>();
        }
        [DataMember]
        public int room_number { get; set; }

        [DataMember]
        public List<Bed> beds { get; set; }

        [DataMember]
        public List<RoomAmenity> room_amenities { get; set; }

        [DataMember]
        public string listing_id { get; set; }

        [DataMember]
        public string room_type { get; set; }
        
        [DataMember]
        public bool is_private { get; set; }

        [DataMember]
        public int roomId { get; set; }

        [DataMember]
        public int hashcode { get; set; }
        [DataMember]
        public String room_id { get; set; }
        /// <summary>
        /// Starts from the tuple hash of the scalar fields, then folds in each bed and amenity as
        /// hc * 31 + item hash, so the result depends on list order. roomId, room_id and the stored
        /// hashcode are left out, so storing this value in hashcode does not change it.
        /// </summary>
        public override int GetHashCode()
        {
            var hc = (room_number, listing_id, room_type, is_private).GetHashCode();

            foreach (var x in beds)
            {
                hc = hc * 31 + x.GetHashCode();
            }

            foreach (var x in room_amenities)
            {
                hc = hc * 31 + x.GetHashCode();
            }

            return hc;
        }
    }
}
