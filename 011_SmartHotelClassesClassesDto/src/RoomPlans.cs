/*
 * Repeated RoomPlan elements; the list stays null until it is assigned or read.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
	[XmlRoot(ElementName = "RoomPlans")]
	public class RoomPlans
	{
		[XmlElement(ElementName = "RoomPlan")]
		public List<RoomPlan> RoomPlan { get; set; }
	}
}
