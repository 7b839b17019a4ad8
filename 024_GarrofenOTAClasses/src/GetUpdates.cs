/*
 * Authenticated POST to /GetUpdates with an empty body, since the class has no members; clients
 * expect a GetUpdatesResponse back.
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
	[Route(@"/GetUpdates", @"POST")]
	public class GetUpdates : IReturnThis<GetUpdatesResponse>, IReturn<GetUpdatesResponse>, IRespondWith<GetUpdatesResponse> {
	}
}
