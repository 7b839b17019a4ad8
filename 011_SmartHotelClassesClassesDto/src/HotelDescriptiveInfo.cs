/*
 * Describes one hotel for a descriptive-info request; the constructor fills HotelCode, HotelInfo
 * and FacilityInfo on every new instance.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
	public class HotelDescriptiveInfo
	{
		public HotelDescriptiveInfo()
		{
			// Empty rather than null, so the HotelCode attribute is written with an empty value
			// until it is set.
			HotelCode = string.Empty;
			HotelInfo = new HotelInfo();
			FacilityInfo = new FacilityInfo();
		}

		[XmlAttribute]
		public string HotelCode { get; set; }

		public HotelInfo HotelInfo { get; set; }

		public FacilityInfo FacilityInfo { get; set; }

		[XmlElement(ElementName = "AffiliationInfo")]
		public AffiliationInfo AffiliationInfo { get; set; }

		[XmlElement(ElementName = "ContactInfo")]
		public ContactInfo ContactInfo { get; set; }

		[XmlElement(ElementName = "MultimediaObjects")]
		public MultimediaObjects MultimediaObjects { get; set; }
	}
}
