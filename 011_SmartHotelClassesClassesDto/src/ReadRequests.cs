/*
 * Wraps a single HotelReadRequest, which the constructor creates so a new read request already has
 * one to fill.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "ReadRequests")]
    public class ReadRequests
    {
        public ReadRequests()
        {
            HotelReadRequest = new HotelReadRequest();
        }
        [XmlElement(ElementName = "HotelReadRequest")]
        public HotelReadRequest HotelReadRequest { get; set; }
    }
}
