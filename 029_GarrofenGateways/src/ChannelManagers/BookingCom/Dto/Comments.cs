/*
 * Groups repeated Comment elements; the constructor creates the list so comments can be added at
 * once.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
{
    [XmlRoot(ElementName = "Comments")]
    public class Comments
    {
        public Comments()
        {
            Comment = new List<Comment>();
        }

        [XmlElement(ElementName = "Comment")]
        public List<Comment> Comment { get; set; }
    }
}
