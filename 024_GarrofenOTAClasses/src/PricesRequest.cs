/*
 * Defines the message for an authenticated POST to /Prices that carries BookingPrice records and
 * declares PricesResponse as the reply type.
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
	[Route(@"/Prices", @"POST")]
	public class PricesRequest : IReturnThis<PricesResponse>, IReturn<PricesResponse>, IRespondWith<PricesResponse> {
		
		[DataMember()]
		public List<Garrofen.OTA.Classes.Definitions.BookingPrice> Prices {
			get;
			set;
		}
		
		/// <summary>
		/// Starts with an empty list so prices can be added to a new request without a null check.
		/// </summary>
		public PricesRequest() {
			this.Prices = new List<Garrofen.OTA.Classes.Definitions.BookingPrice>();
		}
	}
}
