using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    /// <summary>
    /// Read past: nothing uses its content.
    /// </summary>
    [XmlRoot(ElementName = "SmartHOTEL")]
    public class SmartHOTEL
    {
    }
}
