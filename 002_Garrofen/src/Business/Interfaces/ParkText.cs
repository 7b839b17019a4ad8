/*
 * Localized park texts for one LanguageId: name, short and full description, Usp, location and
 * booking information.
 */
using System.Runtime.Serialization;

namespace Garrofen.Business.Interfaces
{
	[DataContract]
	public class ParkText
	{
		[DataMember]
		public int LanguageId { get; set; }

		[DataMember]
		public string ShortDescription { get; set; }

		[DataMember]
		public string Usp { get; set; }

		[DataMember]
		public string Description { get; set; }

		[DataMember]
		public string Location { get; set; }

		[DataMember]
		public string Name { get; set; }

		[DataMember]
		public string BookingInfo { get; set; }
	}
}
