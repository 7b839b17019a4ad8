/*
 * Defines the message for an authenticated POST to /Reservations that carries Reservation records
 * and declares ReservationsResponse as its reply type.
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
	[Route(@"/Reservations", @"POST")]
	public class ReservationsRequest : IReturnThis<ReservationsResponse>, IReturn<ReservationsResponse>, IRespondWith<ReservationsResponse> {
		
		[DataMember()]
		public List<Garrofen.OTA.Classes.Definitions.Reservation> Reservations {
			get;
			set;
		}
		
		/// <summary>
		/// The list starts empty rather than null, so callers can append reservations directly.
		/// </summary>
		public ReservationsRequest() {
			this.Reservations = new List<Garrofen.OTA.Classes.Definitions.Reservation>();
		}
	}
}
