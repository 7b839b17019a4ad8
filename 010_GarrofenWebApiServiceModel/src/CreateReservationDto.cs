/*
 * Request and response DTOs for creating a reservation. The client sends a full
 * ReservationViewModel and gets a ReservationViewModel back as Result.
 */
using ServiceStack;
namespace Garrofen.Web.Api.ServiceModel
{
    [HasUserRights("Planbord.Reserveringen", "Planbord.Reserveringen.Wijzigen")]
    [Route("/CreateReservation")]
    [Authenticate]
    [OpenDatabase]
    public class CreateReservation : IReturn<CreateReservationResponse>
    {
        public ReservationViewModel Reservation { get; set; }
    }

	public class CreateReservationResponse
	{
		public ReservationViewModel Result { get; set; }

		public ResponseStatus ResponseStatus { get; set; }
    }
}
