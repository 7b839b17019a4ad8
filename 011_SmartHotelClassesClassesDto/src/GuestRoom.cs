/*
 * Maps one GuestRoom XML element for XmlSerializer: five attributes, all read as strings, and one
 * nested TypeRoom element.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    /// <summary>
    /// A room type of the hotel; occupancies are kept as the strings received.
    /// </summary>
    [XmlRoot(ElementName = "GuestRoom")]
    public class GuestRoom
    {
        [XmlAttribute(AttributeName = "Code")]
        public string Code { get; set; }
        [XmlAttribute(AttributeName = "CodeContext")]
        public string CodeContext { get; set; }
        [XmlAttribute(AttributeName = "ID")]
        public string ID { get; set; }
        /// <summary>
        /// As strings, an empty or non-numeric occupancy cannot make deserialization fail; any
        /// number must be parsed by the reader.
        /// </summary>
        [XmlAttribute(AttributeName = "MinOccupancy")]
        public string MinOccupancy { get; set; }
        [XmlAttribute(AttributeName = "MaxOccupancy")]
        public string MaxOccupancy { get; set; }
        [XmlElement(ElementName = "TypeRoom")]
        public TypeRoom TypeRoom { get; set; }
    }
}
