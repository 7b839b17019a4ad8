/*
 * HotelInfoCode entries written as repeated children; the list is null until it is assigned.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
	[XmlRoot(ElementName = "HotelInfoCodes")]
	public class HotelInfoCodes
	{
		[XmlElement(ElementName = "HotelInfoCode")]
		public List<HotelInfoCode> HotelInfoCode { get; set; }
	}
}
