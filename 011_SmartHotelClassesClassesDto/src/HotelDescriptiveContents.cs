/*
 * Wrapper holding exactly one HotelDescriptiveContent child; it is what
 * OTA_HotelDescriptiveInfoRS.HotelDescriptiveContents refers to.
 */
using System.Xml.Serialization;
using SmartHotelClasses.Classes.Dto;

namespace SmartHotelClasses.Classes.Dto
{
	[XmlRoot(ElementName = "HotelDescriptiveContents")]
	public class HotelDescriptiveContents
	{
		[XmlElement(ElementName = "HotelDescriptiveContent")]
		public HotelDescriptiveContent HotelDescriptiveContent { get; set; }
	}
}
