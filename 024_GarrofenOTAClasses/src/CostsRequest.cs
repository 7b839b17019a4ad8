/*
 * Defines the message for an authenticated POST to /Costs that carries a list of Cost records,
 * answered with a CostsResponse.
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
	[Route(@"/Costs", @"POST")]
	public class CostsRequest : IReturnThis<CostsResponse>, IReturn<CostsResponse>, IRespondWith<CostsResponse> {
		
		[DataMember()]
		public List<Garrofen.OTA.Classes.Definitions.Cost> Costs {
			get;
			set;
		}
		
		/// <summary>
		/// The list starts empty, not null, so building a request needs no extra allocation.
		/// </summary>
		public CostsRequest() {
			this.Costs = new List<Garrofen.OTA.Classes.Definitions.Cost>();
		}
	}
}
