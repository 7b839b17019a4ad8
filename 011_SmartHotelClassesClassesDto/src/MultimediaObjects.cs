/*
 * Maps a MultimediaObjects element that carries only a SendData attribute, as text.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "MultimediaObjects")]
    public partial class MultimediaObjects
    {
        [XmlAttribute(AttributeName = "SendData")]
        public string SendData { get; set; }
    }

}
