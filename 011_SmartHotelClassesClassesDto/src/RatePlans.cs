/*
 * Holds RatePlan entries and starts empty; each item is written as a repeated RatePlan element
 * with no extra wrapper.
 */
using System.Collections.Generic;
using System.Xml.Serialization;
using SmartHotelClasses.Classes.Dto;

namespace SmartHotelClasses.Classes.Dto
{
	[XmlRoot(ElementName = "RatePlans")]
	public class RatePlans
	{
		public RatePlans()
		{
			RatePlan = new List<RatePlan>();
		}

		[XmlElement(ElementName = "RatePlan")]
		public List<RatePlan> RatePlan { get; set; }
	}
}
