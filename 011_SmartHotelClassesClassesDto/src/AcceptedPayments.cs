/*
 * Wraps a list of AcceptedPayment entries, each written as a repeated AcceptedPayment child with
 * no extra list wrapper.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "AcceptedPayments")]
    public partial class AcceptedPayments
    {
        [XmlElement(ElementName = "AcceptedPayment")]
        public List<AcceptedPayment> AcceptedPayment { get; set; }
    }
}
