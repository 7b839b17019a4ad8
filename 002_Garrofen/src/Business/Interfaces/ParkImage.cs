/*
 * One park image with Name, Description and an Order value, plus one string per listed size for
 * the plain and WebP variants. Each variant is independent, so any of them can be null.
 */
using System.Runtime.Serialization;

namespace Garrofen.Business.Interfaces
{
	[DataContract]
	public class ParkImage
	{
		[DataMember]
		public string Description { get; set; }

		/// <summary>
		/// Non-nullable int, so an image whose order is never set reads 0.
		/// </summary>
		[DataMember]
		public int Order { get; set; }

		[DataMember]
		public string Name { get; set; }

		[DataMember]
		public string Image1400 { get; set; }

		[DataMember]
		public string Image800 { get; set; }

		[DataMember]
		public string Image400 { get; set; }

		[DataMember]
		public string Image200 { get; set; }

		/// <summary>
		/// The WebP set has a 2000 variant that the plain set lacks.
		/// </summary>
		[DataMember]
		public string ImageWebp2000 { get; set; }

		[DataMember]
		public string ImageWebp1400 { get; set; }

		[DataMember]
		public string ImageWebp800 { get; set; }

		[DataMember]
		public string ImageWebp400 { get; set; }

		[DataMember]
		public string ImageWebp200 { get; set; }
	}
}
