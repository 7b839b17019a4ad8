/*
 * Defines the message for an authenticated POST to /Arrangements that carries Arrangement records
 * and names ArrangementsResponse as the reply type.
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
	[Route(@"/Arrangements", @"POST")]
	public class ArrangementsRequest : IReturnThis<ArrangementsResponse>, IReturn<ArrangementsResponse>, IRespondWith<ArrangementsResponse> {
		
		[DataMember()]
		public List<Garrofen.OTA.Classes.Definitions.Arrangement> Arrangements {
			get;
			set;
		}
		
		/// <summary>
		/// Assigning an empty list here lets callers append arrangements straight away; a
		/// deserializer that sets the property replaces it.
		/// </summary>
		public ArrangementsRequest() {
			this.Arrangements = new List<Garrofen.OTA.Classes.Definitions.Arrangement>();
		}
	}
}
