/*
 * One code entry whose Code and CodeDetail travel as attributes and whose Text maps the element's
 * inner text.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
	[XmlRoot(ElementName = "HotelInfoCode")]
	public class HotelInfoCode
	{
		[XmlAttribute(AttributeName = "Code")]
		public string Code { get; set; }

		[XmlAttribute(AttributeName = "CodeDetail")]
		public string CodeDetail { get; set; }

		[XmlText]
		public string Text { get; set; }
	}
}
