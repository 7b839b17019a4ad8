/*
 * Carries a hotel's core details: identifiers and status are attributes, while the name, position
 * and service groups are child elements. HotelDescriptiveContent, HotelDescriptiveInfo and
 * TPA_Extensions all refer to it.
 */
using System.Xml.Serialization;
using SmartHotelClasses.Classes.Dto;

namespace SmartHotelClasses.Classes.Dto
{
	[XmlRoot(ElementName = "HotelInfo")]
	public class HotelInfo
	{
		[XmlAttribute(AttributeName = "HotelCode")]
		public string HotelCode { get; set; }

		[XmlElement(ElementName = "HotelInfoCodes")]
		public HotelInfoCodes HotelInfoCodes { get; set; }

		/// <summary>
		/// As an int it is always written, so an unset value still appears as SendData="0", and a
		/// missing attribute reads back as 0.
		/// </summary>
		[XmlAttribute]
		public int SendData { get; set; }

		[XmlElement(ElementName = "HotelName")]
		public string HotelName { get; set; }

		[XmlElement(ElementName = "Position")]
		public Position Position { get; set; }

		[XmlElement(ElementName = "Services")]
		public Services Services { get; set; }

		[XmlAttribute(AttributeName = "HotelStatusCode")]
		public string HotelStatusCode { get; set; }

		[XmlElement(ElementName = "ImportantInformations")]
		public ImportantInformations ImportantInformations { get; set; }

		[XmlElement(ElementName = "TravelInformations")]
		public TravelInformations TravelInformations { get; set; }

		[XmlElement(ElementName = "HotelServices")]
		public HotelServices HotelServices { get; set; }
	}
}
