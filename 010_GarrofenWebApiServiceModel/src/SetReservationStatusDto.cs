/*
 * Request and response DTOs that change a reservation's status. The request carries an optional
 * cancel-rent percentage and a CancellationPreviewDto for cancellation cases, and only
 * ResponseStatus comes back.
 */
using Garrofen.Business;
using ServiceStack;

namespace Garrofen.Web.Api.ServiceModel
{
    [HasUserRights("Planbord.Reserveringen", "Planbord.Reserveringen.Wijzigen")]
    [Route("/SetReservationStatus")]
    [Authenticate]
    [OpenDatabase]
    public class SetReservationStatus : IReturn<SetReservationStatusResponse>
    {
        public int ReservationId { get; set; }
        public ReservationStatusViewModel Status { get; set; }

        public decimal? CancelRentPercentage { get; set; }
        public CancellationPreviewDto Preview { get; set; }
    }

    public class SetReservationStatusResponse
    {
        public ResponseStatus ResponseStatus { get; set; }
    }
}
