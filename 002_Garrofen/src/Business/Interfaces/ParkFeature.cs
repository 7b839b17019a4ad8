/*
 * A park feature, held as a numeric FeatureId with a string FeatureValue.
 */
using System.Runtime.Serialization;

namespace Garrofen.Business.Interfaces
{
	[DataContract]
	public class ParkFeature
	{
		[DataMember]
		public int FeatureId { get; set; }

		[DataMember]
		public string FeatureValue { get; set; }
	}
}
