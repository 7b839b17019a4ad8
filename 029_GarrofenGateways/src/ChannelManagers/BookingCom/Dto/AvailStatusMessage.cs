/*
 * Models an availability update message and its list container for XmlSerializer. Both
 * constructors create their child objects in advance, so code building a message can add
 * restrictions or messages without null checks. When serialized, an empty RestrictionStatus or
 * AvailStatusMessage list writes no elements, while the pre-created StatusApplicationControl
 * writes an element even when it is empty.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
{
    [XmlRoot(ElementName = "AvailStatusMessage")]
    public class AvailStatusMessage
    {
        public AvailStatusMessage()
        {
            StatusApplicationControl = new StatusApplicationControl();
            RestrictionStatus = new List<RestrictionStatus>();
        }

        [XmlElement(ElementName = "StatusApplicationControl")]
        public StatusApplicationControl StatusApplicationControl { get; set; }
        [XmlAttribute(AttributeName = "BookingLimit")]
        public string BookingLimit { get; set; }
        [XmlAttribute(AttributeName = "LocatorID")]
        public string LocatorID { get; set; }
        [XmlElement(ElementName = "RestrictionStatus")]
        public List<RestrictionStatus> RestrictionStatus { get; set; }
        /// <summary>
        /// Not created by the constructor, so it stays null and is left out of serialized output
        /// unless set.
        /// </summary>
        [XmlElement(ElementName = "LengthsOfStay")]
        public LengthsOfStay LengthsOfStay { get; set; }
    }

    [XmlRoot(ElementName = "AvailStatusMessages")]
    public class AvailStatusMessages
    {
        public AvailStatusMessages()
        {
            AvailStatusMessage = new List<AvailStatusMessage>();
        }
        [XmlElement(ElementName = "AvailStatusMessage")]
        public List<AvailStatusMessage> AvailStatusMessage { get; set; }
    }

}
