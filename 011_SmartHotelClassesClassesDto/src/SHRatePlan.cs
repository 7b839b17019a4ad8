/*
 * Rate plan reference inside SHRatePlans: Code, CodeContext and Sort are attributes, and Text
 * carries the element's inner text.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
	[XmlRoot(ElementName = "SHRatePlan")]
	public class SHRatePlan
	{
		[XmlAttribute(AttributeName = "Code")]
		public string Code { get; set; }

		[XmlAttribute(AttributeName = "CodeContext")]
		public string CodeContext { get; set; }

		[XmlAttribute(AttributeName = "Sort")]
		public string Sort { get; set; }

		[XmlText]
		public string Text { get; set; }
	}
}
