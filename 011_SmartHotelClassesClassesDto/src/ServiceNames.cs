/*
 * Holds the repeated ServiceName elements of a ServiceNames element; the list is created empty, so
 * names can be added at once.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "ServiceNames")]
    public class ServiceNames
    {
        public ServiceNames()
        {
            ServiceName = new List<ServiceName>();
        }

        [XmlElement(ElementName = "ServiceName")]
        public List<ServiceName> ServiceName { get; set; }
    }
}
