/*
 * Describes one rate plan. Every scalar is a string attribute, so values pass through as text with
 * no parsing or checks, and null ones are omitted when writing.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
	[XmlRoot(ElementName = "RatePlan")]
	public class RatePlan
	{
		/// <summary>
		/// Code and RatePlanCode are separate attributes; both are kept as given, and neither is
		/// derived from the other.
		/// </summary>
		[XmlAttribute(AttributeName = "Code")]
		public string Code { get; set; }

		[XmlAttribute(AttributeName = "Composite")]
		public string Composite { get; set; }

		[XmlAttribute(AttributeName = "ID")]
		public string ID { get; set; }

		[XmlAttribute(AttributeName = "Sort")]
		public string Sort { get; set; }

		/// <summary>
		/// Maps the element's own inner text, alongside the child elements declared below.
		/// </summary>
		[XmlText]
		public string Text { get; set; }

		[XmlElement(ElementName = "HotelRef")]
		public HotelRef HotelRef { get; set; }

		/// <summary>
		/// Here this is a child element of its own type, whereas RoomPlan keeps a string attribute
		/// with the same name.
		/// </summary>
		[XmlElement(ElementName = "DestinationSystemsCode")]
		public DestinationSystemsCode DestinationSystemsCode { get; set; }

		[XmlElement(ElementName = "RatePlanCandidates")]
		public RatePlanCandidates RatePlanCandidates { get; set; }

		[XmlElement(ElementName = "Description")]
		public Description Description { get; set; }

		[XmlElement(ElementName = "RatePlanLevelFee")]
		public RatePlanLevelFee RatePlanLevelFee { get; set; }

		[XmlElement(ElementName = "BookingRules")]
		public BookingRules BookingRules { get; set; }

		[XmlElement(ElementName = "SellableProducts")]
		public SellableProducts SellableProducts { get; set; }

		[XmlAttribute(AttributeName = "RatePlanCode")]
		public string RatePlanCode { get; set; }

		[XmlAttribute(AttributeName = "RatePlanTypeCode")]
		public string RatePlanTypeCode { get; set; }

		/// <summary>
		/// A plain string, so values such as "true" and "1" are kept exactly as given and not
		/// normalised.
		/// </summary>
		[XmlAttribute(AttributeName = "IncludesTaxInd")]
		public string IncludesTaxInd { get; set; }

		[XmlAttribute(AttributeName = "RateType")]
		public string RateType { get; set; }

		[XmlAttribute(AttributeName = "MasterRate")]
		public string MasterRate { get; set; }

		[XmlAttribute(AttributeName = "Default")]
		public string Default { get; set; }

		[XmlAttribute(AttributeName = "Threshold")]
		public string Threshold { get; set; }

		[XmlAttribute(AttributeName = "CorporateType")]
		public string CorporateType { get; set; }

		[XmlAttribute(AttributeName = "BBARTrigger")]
		public string BBARTrigger { get; set; }
	}
}
