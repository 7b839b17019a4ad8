/*
 * Root response element carrying Success or Errors, the returned content and the echoed EchoToken.
 */
using System.Xml.Serialization;
using SmartHotelClasses.Classes.Dto;

namespace SmartHotelClasses.Classes.Dto
{
	[XmlRoot(ElementName = "OTA_HotelDescriptiveInfoRS")]
	public class OTA_HotelDescriptiveInfoRS : SmartHOTELBase
	{
		[XmlElement(ElementName = "Success")]
		public string Success { get; set; }

		[XmlElement(ElementName = "Errors")]
		public Errors Errors { get; set; }

		[XmlElement(ElementName = "HotelDescriptiveContents")]
		public HotelDescriptiveContents HotelDescriptiveContents { get; set; }

		/// <summary>
		/// It is placed in the namespace reserved for namespace declarations, so the value is
		/// written as an xmlns:xsi declaration rather than as an ordinary attribute.
		/// </summary>
		[XmlAttribute(AttributeName = "xsi", Namespace = "http://www.w3.org/2000/xmlns/")]
		public string Xsi { get; set; }

		[XmlAttribute(AttributeName = "EchoToken")]
		public string EchoToken { get; set; }
	}
}
