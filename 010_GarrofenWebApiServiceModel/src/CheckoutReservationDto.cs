/*
 * Request and response DTOs for checking a reservation out, the counterpart of the check-in DTOs.
 * A reservation id and an undo flag go in, and the reservation's view model comes back with any
 * error in ResponseStatus.
 */
using ServiceStack;

namespace Garrofen.Web.Api.ServiceModel
{
    [HasUserRights("Planbord.Reserveringen", "Planbord.Reserveringen.Wijzigen")]
    [Route("/CheckoutReservation")]
    [Authenticate]
    [OpenDatabase]
    public class CheckoutReservation : IReturn<CheckoutReservationResponse>
    {
        public int ReservationId { get; set; }
        public bool UndoCheckOut { get; set; }
    }

    public class CheckoutReservationResponse
    {
        public ReservationViewModel Result { get; set; }
        public ResponseStatus ResponseStatus { get; set; }
    }
}
