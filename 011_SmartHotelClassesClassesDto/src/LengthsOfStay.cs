/*
 * Container whose LengthOfStay list starts empty in the constructor and serializes as repeated
 * LengthOfStay children, or as none when it is empty.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "LengthsOfStay")]
    public partial class LengthsOfStay
    {
        public LengthsOfStay()
        {
            LengthOfStay = new List<LengthOfStay>();
        }
        [XmlElement(ElementName = "LengthOfStay")]
        public List<LengthOfStay> LengthOfStay { get; set; }
    }
}
