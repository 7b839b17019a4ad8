/*
 * Serializable description of a park: identity, API key and logo, a booking-per-group flag, age
 * limits per guest category, images, features, texts per language and a rating. It also carries
 * group names and platform group ids.
 */
using Garrofen.Data.Models;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Business.Interfaces
{
	[DataContract]
	public class ParkInfo
	{
		[DataMember]
		public int ParkID { get; set; }

		[DataMember]
		public string Name { get; set; }

		[DataMember]
		public string ParkApiKey { get; set; }

		[DataMember]
		public string ParkLogo { get; set; }

		[DataMember]
		public bool BookPerGroup { get; set; }

		/// <summary>
		/// Each age limit is nullable and may be absent.
		/// </summary>
		[DataMember]
		public int? MaxAgeBaby { get; set; }

		[DataMember]
		public int? MaxAgeYouth { get; set; }

		[DataMember]
		public int? MaxAgeChild { get; set; }

		[DataMember]
		public int? MinAgeSenior { get; set; }

		[DataMember]
		public int RecommendedSortOrder { get; set; }

		/// <summary>
		/// Declared as IEnumerable, so whatever sequence is assigned is enumerated when the object
		/// is serialized.
		/// </summary>
		[DataMember]
		public IEnumerable<ParkImage> ParkImages { get; set; }

		[DataMember]
		public IEnumerable<ParkFeature> ParkFeatures { get; set; }

		[DataMember]
		public IEnumerable<ParkText> ParkTexts { get; set; }

		[DataMember]
		public decimal? ParkRating { get; set; }

		[DataMember]
		public string[] Groups { get; set; }

		[DataMember]
		public IEnumerable<int> PlatfromGroupIds { get; set; }
	}
}
