/*
 * Request message listing the hotels to describe; the list starts empty.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
	public class OTA_HotelDescriptiveInfoRQ : SmartHOTELBase
	{
		public OTA_HotelDescriptiveInfoRQ()
		{
			HotelDescriptiveInfos = new List<HotelDescriptiveInfo>();
		}

		/// <summary>
		/// Without XmlElement, the items nest under a HotelDescriptiveInfos wrapper with one
		/// HotelDescriptiveInfo element each.
		/// </summary>
		public List<HotelDescriptiveInfo> HotelDescriptiveInfos { get; set; }

		[XmlAttribute]
		public string EchoToken { get; set; }
	}
}
