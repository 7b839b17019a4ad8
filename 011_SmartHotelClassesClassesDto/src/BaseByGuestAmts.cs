/*
 * Container for repeated BaseByGuestAmt children. The constructor starts it with an empty list, so
 * callers can add entries directly; an empty list writes no children.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "BaseByGuestAmts")]
    public partial class BaseByGuestAmts
    {
        public BaseByGuestAmts()
        {
            BaseByGuestAmt = new List<BaseByGuestAmt>();
        }
        [XmlElement(ElementName = "BaseByGuestAmt")]
        public List<BaseByGuestAmt> BaseByGuestAmt { get; set; }
    }
}
