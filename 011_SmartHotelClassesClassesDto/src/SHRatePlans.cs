/*
 * Despite the plural name, it holds a single SHRatePlan child, not a list.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
	[XmlRoot(ElementName = "SHRatePlans")]
	public class SHRatePlans
	{
		[XmlElement(ElementName = "SHRatePlan")]
		public SHRatePlan SHRatePlan { get; set; }
	}
}
