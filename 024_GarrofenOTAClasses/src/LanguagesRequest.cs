/*
 * Defines the message for an authenticated POST to /Languages that sends Language records and
 * names LanguagesResponse as the reply ServiceStack clients deserialize.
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
	[Route(@"/Languages", @"POST")]
	public class LanguagesRequest : IReturnThis<LanguagesResponse>, IReturn<LanguagesResponse>, IRespondWith<LanguagesResponse> {
		
		[DataMember()]
		public List<Garrofen.OTA.Classes.Definitions.Language> Languages {
			get;
			set;
		}
		
		/// <summary>
		/// A fresh request holds an empty Languages list rather than null.
		/// </summary>
		public LanguagesRequest() {
			this.Languages = new List<Garrofen.OTA.Classes.Definitions.Language>();
		}
	}
}
