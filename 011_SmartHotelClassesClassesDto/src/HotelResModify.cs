/*
 * Reuses the HotelReservation mapping under the HotelResModify root name and pre-creates
 * ResGlobalInfo after the base constructor has run.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "HotelResModify")]
    public class HotelResModify : HotelReservation
    {
        public HotelResModify()
        {
            ResGlobalInfo = new ResGlobalInfo();
        }
    }

}
