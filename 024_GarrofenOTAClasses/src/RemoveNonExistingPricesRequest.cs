/*
 * Authenticated POST whose route path keeps the Request suffix, unlike the other routes here; it
 * carries a list of integers under Prices and expects a bare bool reply.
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
	[Route(@"/RemoveNonExistingPricesRequest", @"POST")]
	public class RemoveNonExistingPricesRequest : IReturnThis<bool>, IReturn<bool>, IRespondWith<bool> {
		
		[DataMember()]
		public List<int> Prices {
			get;
			set;
		}
		
		/// <summary>
		/// An empty list by default, so a request sent without adding entries carries no integers.
		/// </summary>
		public RemoveNonExistingPricesRequest() {
			this.Prices = new List<int>();
		}
	}
}
