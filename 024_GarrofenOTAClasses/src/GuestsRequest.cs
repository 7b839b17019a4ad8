/*
 * Defines the message for an authenticated POST to /Guests that carries Guest records and expects
 * a GuestsResponse in return.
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
	[Route(@"/Guests", @"POST")]
	public class GuestsRequest : IReturnThis<GuestsResponse>, IReturn<GuestsResponse>, IRespondWith<GuestsResponse> {
		
		[DataMember()]
		public List<Garrofen.OTA.Classes.Definitions.Guest> Guests {
			get;
			set;
		}
		
		/// <summary>
		/// The empty list lets callers add guests immediately without checking for null.
		/// </summary>
		public GuestsRequest() {
			this.Guests = new List<Garrofen.OTA.Classes.Definitions.Guest>();
		}
	}
}
