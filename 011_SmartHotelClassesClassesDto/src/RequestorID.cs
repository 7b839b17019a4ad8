/*
 * Requestor identity as two attributes, each omitted while null.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
	public class RequestorID
	{
		[XmlAttribute]
		public string MessagePassword { get; set; }

		[XmlAttribute]
		public string ID { get; set; }
	}
}
