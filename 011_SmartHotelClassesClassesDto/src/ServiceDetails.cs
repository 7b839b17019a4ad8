/*
 * Gives a service its names as a ServiceNames list and its description through the Description
 * type also used for rooms.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "ServiceDetails")]
    public class ServiceDetails
    {
        [XmlElement(ElementName = "ServiceNames")]
        public ServiceNames ServiceNames { get; set; }
        [XmlElement(ElementName = "ServiceDescription")]
        public Description ServiceDescription { get; set; }
    }
}
