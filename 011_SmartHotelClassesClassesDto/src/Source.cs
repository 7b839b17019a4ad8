/*
 * The constructor fills both attributes with empty strings and creates RequestorID, so a new
 * Source writes all three even when untouched.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
	public class Source
	{
		public Source()
		{
			AgentSine = string.Empty;
			AgentDutyCode = string.Empty;
			RequestorID = new RequestorID();
		}

		[XmlAttribute]
		public string AgentSine { get; set; }

		[XmlAttribute]
		public string AgentDutyCode { get; set; }

		public RequestorID RequestorID { get; set; }
	}
}
