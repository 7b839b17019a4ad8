/*
 * Maps one hotel's descriptive content for XmlSerializer. Scalar details become attributes, and
 * nested objects such as HotelInfo, Policies and TPA_Extensions become child elements. Properties
 * left null are omitted when writing.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
	[XmlRoot(ElementName = "HotelDescriptiveContent")]
	public class HotelDescriptiveContent
	{
		/// <summary>
		/// Both lists start empty, so callers can add to them at once; an empty list writes no
		/// elements.
		/// </summary>
		public HotelDescriptiveContent()
		{
			ContactInfos = new List<ContactInfo>();
			MultimediaDescriptions = new List<MultimediaDescription>();
		}

		[XmlElement(ElementName = "HotelInfo")]
		public HotelInfo HotelInfo { get; set; }

		[XmlElement(ElementName = "FacilityInfo")]
		public FacilityInfo FacilityInfo { get; set; }

		[XmlElement(ElementName = "TPA_Extensions")]
		public TPA_Extensions TPA_Extensions { get; set; }

		[XmlAttribute(AttributeName = "HotelCode")]
		public string HotelCode { get; set; }

		[XmlElement(ElementName = "AffiliationInfo")]
		public AffiliationInfo AffiliationInfo { get; set; }

		/// <summary>
		/// XmlElement on a list drops the wrapper, so each ContactInfo is written as its own
		/// repeated ContactInfos element.
		/// </summary>
		[XmlElement(ElementName = "ContactInfos")]
		public List<ContactInfo> ContactInfos { get; set; }

		[XmlElement(ElementName = "DestinationSystemsCode")]
		public DestinationSystemsCode DestinationSystemsCode { get; set; }

		[XmlElement(ElementName = "MultimediaDescriptions")]
		public List<MultimediaDescription> MultimediaDescriptions { get; set; }

		[XmlElement(ElementName = "Policies")]
		public Policies Policies { get; set; }

		[XmlAttribute(AttributeName = "HotelName")]
		public string HotelName { get; set; }

		[XmlAttribute(AttributeName = "CurrencyCode")]
		public string CurrencyCode { get; set; }
	}
}
