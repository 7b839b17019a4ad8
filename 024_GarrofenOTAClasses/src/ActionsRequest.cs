/*
 * Defines the message for an authenticated POST to /Actions that sends a batch of Action records
 * and tells ServiceStack clients to expect an ActionsResponse.
 */
namespace Garrofen.OTA.Classes {
	using System;
	using System.Collections.Generic;
	using System.Runtime.Serialization;
	using ServiceStack;
	using Garrofen.Messaging.Interfaces;
	using Garrofen.OTA.Classes.Definitions;
	using Garrofen.OTA.Classes.Interfaces;
	
	
	[Authenticate()]
	[DataContract()]
	[Api()]
	[Route(@"/Actions", @"POST")]
	public class ActionsRequest : IReturnThis<ActionsResponse>, IReturn<ActionsResponse>, IRespondWith<ActionsResponse> {
		
		[DataMember()]
		public List<Garrofen.OTA.Classes.Definitions.Action> Actions {
			get;
			set;
		}
		
		/// <summary>
		/// A new instance holds an empty list rather than null, ready for Add.
		/// </summary>
		public ActionsRequest() {
			this.Actions = new List<Garrofen.OTA.Classes.Definitions.Action>();
		}
	}
}
