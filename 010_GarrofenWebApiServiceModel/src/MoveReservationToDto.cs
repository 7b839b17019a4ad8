/*
 * Request and response DTOs for moving a reservation from one accommodation to another. The
 * request names both the source and the target id. The response carries only ResponseStatus, so
 * success shows as the absence of an error.
 */
using ServiceStack;

namespace Garrofen.Web.Api.ServiceModel
{
    [HasUserRights("Planbord.Reserveringen", "Planbord.Reserveringen.Wijzigen")]
    [Route("/MoveReservationTo")]
    [Authenticate]
    [OpenDatabase]
    public class MoveReservationTo : IReturn<MoveReservationToResponse>
    {
        public int ReservationId { get; set; }

        public int FromAccommodationId { get; set; }

        public int ToAccommodationId { get; set; }
    }

    public class MoveReservationToResponse
    {
        public ResponseStatus ResponseStatus { get; set; }
    }
}
