/*
 * Defines the message for an authenticated POST to /Rateplans carrying Rateplan records, with
 * RateplansResponse as the reply ServiceStack clients expect.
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
	[Route(@"/Rateplans", @"POST")]
	public class RateplansRequest : IReturnThis<RateplansResponse>, IReturn<RateplansResponse>, IRespondWith<RateplansResponse> {
		
		[DataMember()]
		public List<Garrofen.OTA.Classes.Definitions.Rateplan> Rateplans {
			get;
			set;
		}
		
		/// <summary>
		/// Allocates an empty list so Rateplans is not null on a newly built request.
		/// </summary>
		public RateplansRequest() {
			this.Rateplans = new List<Garrofen.OTA.Classes.Definitions.Rateplan>();
		}
	}
}
