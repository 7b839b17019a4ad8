/*
 * Request DTO for a POST that carries one licence plate reading (plate, country, confidence,
 * image, unit and timestamp) for an account named in the URL, and expects a bool back.
 */
using System.Runtime.Serialization;
using ServiceStack;

namespace Garrofen.Api.Services
{
	/// <summary>
	/// The first route leaves Barrier to be bound from the request body only, while the second
	/// fills it from the last path segment.
	/// </summary>
	[Route("/{bookzousername}/AvutecValidateLicencePlate/", "POST")]
	[Route("/{bookzousername}/AvutecValidateLicencePlate/{Barrier}", "POST")]
	[DataContract]
	[Api("AvutecValidateLicencePlate")]
    public class AvutacValidateLicensePlate : IReturn<bool>
    {
		[DataMember]
		[ApiMember(IsRequired = true)]
		public string bookzousername { get; set; }

		[DataMember]
		[ApiMember(IsRequired = true)]
		public string Barrier { get; set; }

		[DataMember]
		[ApiMember()]
		public string unit_id { get; set; }

		[DataMember]
		[ApiMember()]
		public string timestamp { get; set; }

		[DataMember]
		[ApiMember()]
		public string anpr_path { get; set; }

		[DataMember]
		[ApiMember()]
		public string license_plate { get; set; }

		[DataMember]
		[ApiMember()]
		public string country { get; set; }

		[DataMember]
		[ApiMember()]
		public long confidence { get; set; }

		[DataMember]
		[ApiMember()]
		public string image { get; set; }
	}
}
