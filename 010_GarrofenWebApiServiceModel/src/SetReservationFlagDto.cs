/*
 * Request and response DTOs that set a reservation's flag by flag id. FlagId is nullable, so a
 * request can also be sent without any flag.
 */
using ServiceStack;

namespace Garrofen.Web.Api.ServiceModel
{
    [HasUserRights("Planbord.Reserveringen", "Planbord.Reserveringen.Wijzigen")]
    [Route("/SetReservationFlag")]
    [Authenticate]
    [OpenDatabase]
    public class SetReservationFlag : IReturn<SetReservationFlagResponse>
    {
        public int ReservationId { get; set; }
        public int? FlagId { get; set; }
    }

    public class SetReservationFlagResponse
    {
        public ResponseStatus ResponseStatus { get; set; }
    }
}
