/*
 * Authenticated POST to /MarkUpdateReceived that names an update by an integer Id and an
 * UpdateType string, answered with a bare bool instead of a response object.
 */
namespace Garrofen.OTA.Classes {
	using System.Runtime.Serialization;
	using ServiceStack;
	using Garrofen.Messaging.Interfaces;
	using Garrofen.OTA.Classes.Definitions;
	using Garrofen.OTA.Classes.Interfaces;
	
	
	[DataContract()]
	[Api()]
	[Authenticate()]
	[Route(@"/MarkUpdateReceived", @"POST")]
	public class MarkUpdateReceived : IReturnThis<bool>, IReturn<bool>, IRespondWith<bool> {
		
		[DataMember()]
		public int Id {
			get;
			set;
		}
		
		[DataMember()]
		public string UpdateType {
			get;
			set;
		}
	}
}
