/*
 * Wrapper holding one HotelResModify, created in the constructor so its ResGlobalInfo is ready as
 * soon as the wrapper exists.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "HotelResModifies")]
    public partial class HotelResModifies
    {
        public HotelResModifies()
        {
            HotelResModify = new HotelResModify();
        }
        [XmlElement(ElementName = "HotelResModify")]
        public HotelResModify HotelResModify { get; set; }
    }
}
