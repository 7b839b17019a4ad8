/*
 * Request and response DTOs for checking a reservation in, or undoing the check-in, by reservation
 * id. The response returns that reservation's view model and a separate list of other reservation
 * view models.
 */
using System.Collections.Generic;
using ServiceStack;

namespace Garrofen.Web.Api.ServiceModel
{
    [HasUserRights("Planbord.Reserveringen", "Planbord.Reserveringen.Wijzigen")]
    [Route("/CheckinReservation")]
    [Authenticate]
    [OpenDatabase]
    public class CheckinReservation : IReturn<CheckinReservationResponse>
    {
        public int ReservationId { get; set; }
        public bool UndoCheckIn { get; set; }
        public bool ForceCheckIn { get; set; }
    }

    public class CheckinReservationResponse
    {
        public ReservationViewModel Result { get; set; }
        public IEnumerable<ReservationViewModel> StillCheckedInReservations { get; set; }

        public ResponseStatus ResponseStatus { get; set; }
    }
}
