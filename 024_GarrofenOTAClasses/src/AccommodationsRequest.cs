/*
 * Defines the message for an authenticated POST to /Accommodations that carries a list of
 * Accommodation records and declares AccommodationsResponse as its reply type for ServiceStack
 * clients.
 */
namespace Garrofen.OTA.Classes {
	using System.Collections.Generic;
	using System.Runtime.Serialization;
	using ServiceStack;
	using Garrofen.Messaging.Interfaces;
	using Garrofen.OTA.Classes.Definitions;
	using Garrofen.OTA.Classes.Interfaces;
	
	
	[Authenticate()]
	[DataContract()]
	[Api()]
	[Route(@"/Accommodations", @"POST")]
	public class AccommodationsRequest : IReturnThis<AccommodationsResponse>, IReturn<AccommodationsResponse>, IRespondWith<AccommodationsResponse> {
		
		[DataMember()]
		public List<Garrofen.OTA.Classes.Definitions.Accommodation> Accommodations {
			get;
			set;
		}
		
		/// <summary>
		/// Starts with an empty list so a caller can add records without a null check first.
		/// </summary>
		public AccommodationsRequest() {
			this.Accommodations = new List<Garrofen.OTA.Classes.Definitions.Accommodation>();
		}
	}
}
