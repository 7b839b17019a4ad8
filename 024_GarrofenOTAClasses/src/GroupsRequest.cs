/*
 * Defines the message for an authenticated POST to /Groups carrying Group records; the declared
 * reply type is GroupResponse, in the singular.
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
	[Route(@"/Groups", @"POST")]
	public class GroupsRequest : IReturnThis<GroupResponse>, IReturn<GroupResponse>, IRespondWith<GroupResponse> {
		
		[DataMember()]
		public List<Garrofen.OTA.Classes.Definitions.Group> Groups {
			get;
			set;
		}
		
		/// <summary>
		/// Starts with an empty list, so Groups is non-null until a payload replaces it.
		/// </summary>
		public GroupsRequest() {
			this.Groups = new List<Garrofen.OTA.Classes.Definitions.Group>();
		}
	}
}
