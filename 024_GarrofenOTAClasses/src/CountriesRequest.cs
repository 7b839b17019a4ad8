/*
 * Defines the message for an authenticated POST to /Countries that sends Country records and
 * declares CountriesResponse as what ServiceStack clients receive.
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
	[Route(@"/Countries", @"POST")]
	public class CountriesRequest : IReturnThis<CountriesResponse>, IReturn<CountriesResponse>, IRespondWith<CountriesResponse> {
		
		[DataMember()]
		public List<Garrofen.OTA.Classes.Definitions.Country> Countries {
			get;
			set;
		}
		
		/// <summary>
		/// Pre-creates an empty list so Countries is never null on a freshly constructed request.
		/// </summary>
		public CountriesRequest() {
			this.Countries = new List<Garrofen.OTA.Classes.Definitions.Country>();
		}
	}
}
