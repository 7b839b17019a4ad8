/*
 * Sits between POS and RequestorID in the room list request, serialised as a Source element with
 * one RequestorID child.
 */
using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// Source of the message.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelRoomListRQPOSSource
    {
        [XmlElement]
        public OTA_HotelRoomListRQPOSSourceRequestorID RequestorID { get; set; }
    }
}
