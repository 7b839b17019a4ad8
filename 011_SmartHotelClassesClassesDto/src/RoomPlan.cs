/*
 * One room plan described entirely by attributes plus inner Text; unset ones are left out when
 * writing.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
	[XmlRoot(ElementName = "RoomPlan")]
	public class RoomPlan
	{
		[XmlAttribute(AttributeName = "Code")]
		public string Code { get; set; }

		[XmlAttribute(AttributeName = "ID")]
		public string ID { get; set; }

		[XmlAttribute(AttributeName = "Sort")]
		public string Sort { get; set; }

		[XmlAttribute(AttributeName = "RoomToUpdate")]
		public string RoomToUpdate { get; set; }

		[XmlText]
		public string Text { get; set; }

		[XmlAttribute(AttributeName = "RoomTypeCode")]
		public string RoomTypeCode { get; set; }

		[XmlAttribute(AttributeName = "Name")]
		public string Name { get; set; }

		/// <summary>
		/// A string attribute here, unlike the DestinationSystemsCode element type used by RatePlan
		/// and HotelDescriptiveContent.
		/// </summary>
		[XmlAttribute(AttributeName = "DestinationSystemsCode")]
		public string DestinationSystemsCode { get; set; }
	}
}
