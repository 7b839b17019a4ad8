/*
 * Authenticated POST to /GetGuest carrying one integer Id; its declared reply type is Guest itself
 * rather than a wrapper with Success and ErrorMessage.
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
	[Route(@"/GetGuest", @"POST")]
	public class GetGuest : IReturnThis<Guest>, IReturn<Guest>, IRespondWith<Guest> {
		
		[DataMember()]
		public int Id {
			get;
			set;
		}
	}
}
