using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// Room list selection (empty: all rooms).
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelRoomListRQHotelRoomLists
    {
    }
}
