/*
 * Defines the message for an authenticated POST to /Features that carries AccommodationFeature
 * records and declares FeaturesResponse as the reply type.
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
	[Route(@"/Features", @"POST")]
	public class FeaturesRequest : IReturnThis<FeaturesResponse>, IReturn<FeaturesResponse>, IRespondWith<FeaturesResponse> {
		
		[DataMember()]
		public List<Garrofen.OTA.Classes.Definitions.AccommodationFeature> Features {
			get;
			set;
		}
		
		/// <summary>
		/// Creates the list up front so a new request never exposes a null Features collection.
		/// </summary>
		public FeaturesRequest() {
			this.Features = new List<Garrofen.OTA.Classes.Definitions.AccommodationFeature>();
		}
	}
}
