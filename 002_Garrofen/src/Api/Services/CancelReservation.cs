/*
 * Authenticated POST request that names one reservation by its integer number to cancel, answered
 * with a CancelReservationResponse.
 */
using System.Runtime.Serialization;
using ServiceStack;
using Garrofen.Api.Responses;

namespace Garrofen.Api.Services
{
	[Route("/CancelReservation", "POST")]
	[Authenticate]
	[Api("Cancel an reservation")]
	[DataContract]
	public class CancelReservation : IReturn<CancelReservationResponse>
	{
		[DataMember]
		public int ReservationNumber { get; set; }
	}

}
