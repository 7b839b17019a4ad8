/*
 * Request and response DTOs that set a reservation's colour from a string. This DTO does not
 * constrain the string's format, and the response carries only ResponseStatus.
 */
using ServiceStack;

namespace Garrofen.Web.Api.ServiceModel
{
    [HasUserRights("Planbord.Reserveringen", "Planbord.Reserveringen.Wijzigen")]
    [Route("/SetReservationColor")]
    [Authenticate]
    [OpenDatabase]
    public class SetReservationColor : IReturn<SetReservationColorResponse>
    {
        public int ReservationId { get; set; }
        public string Color { get; set; }
    }

    public class SetReservationColorResponse
    {
        public ResponseStatus ResponseStatus { get; set; }
    }
}
