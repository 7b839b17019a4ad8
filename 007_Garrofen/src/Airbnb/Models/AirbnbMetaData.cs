/*
 * Groups an Airbnb listing's photos and rooms into one serializable object; the constructor starts
 * both lists empty, so a new instance begins with empty lists rather than null.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Airbnb.Models
{
    [DataContract]
    public class AirbnbMetaData
    {
        public AirbnbMetaData()
        {
            AirbnbPhotos = new List<AirbnbPhoto>();
            AirbnbRooms = new List<AirbnbRoom>();
        }

        [DataMember]
        public List<AirbnbPhoto> AirbnbPhotos { get; set; }
        [DataMember]
        public List<AirbnbRoom> AirbnbRooms { get; set; }
    }
}
