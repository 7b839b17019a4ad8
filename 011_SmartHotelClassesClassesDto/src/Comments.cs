/*
 * Wraps a Comments element that holds any number of Comment children.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "Comments")]
    public class Comments
    {
        /// <summary>
        /// Starting with an empty list lets callers add or iterate comments without a null check.
        /// </summary>
        public Comments()
        {
            Comment = new List<Comment>();
        }
        /// <summary>
        /// On a List, XmlElement makes each Comment a direct child of Comments, with no extra
        /// wrapper element.
        /// </summary>
        [XmlElement(ElementName = "Comment")]
        public List<Comment> Comment { get; set; }
    }
}
