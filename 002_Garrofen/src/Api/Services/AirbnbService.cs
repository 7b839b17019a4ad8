/*
 * Declares two ServiceStack request types with no handling logic: GET /Airbnb binds state, code,
 * error and error_description from the query string and returns no body, and GET /Health/ returns
 * a bool.
 */
using System.Runtime.Serialization;
using ServiceStack;

namespace Garrofen.Api.Services
{
	[Route("/Airbnb", "GET")]
	public class AirbnbRequest : IReturnVoid
	{
		[DataMember]
		[ApiMember(DataType = "string")]
		public string state { get; set; }

		[DataMember]
		[ApiMember(DataType = "string")]
		public string code { get; set; }

		[DataMember]
		[ApiMember(DataType = "string")]
		public string error { get; set; }

		[DataMember]
		[ApiMember(DataType = "string")]
		public string error_description { get; set; }
	}

	[Route("/Health/", "GET")]
	[Api("Health")]
	public class Health : IReturn<bool>
	{ }
}
