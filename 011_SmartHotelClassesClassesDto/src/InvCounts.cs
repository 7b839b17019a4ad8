/*
 * Wrapper holding one InvCount, created in the constructor so a fresh InvCounts already carries an
 * InvCount child to fill.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "InvCounts")]
    public partial class InvCounts
    {
        public InvCounts()
        {
            InvCount = new InvCount();
        }
        [XmlElement(ElementName = "InvCount")]
        public InvCount InvCount { get; set; }
    }
}
