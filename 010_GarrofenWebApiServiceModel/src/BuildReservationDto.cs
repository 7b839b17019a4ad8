/*
 * Request and response DTOs for building a reservation. The client sends a Reservation data model
 * with an action and a payload, and gets back a Reservation data model together with a
 * ReservationViewModel. Unlike the other routes here, this route accepts POST only.
 */
using Garrofen.OTA.Classes.Definitions;
using ServiceStack;
using Garrofen.Business.Interfaces.Requests.Reservations;

namespace Garrofen.Web.Api.ServiceModel
{
    [HasUserRights("Planbord.Reserveringen")]
    [Route("/BuildReservation", "POST")]
    [Authenticate]
    [OpenDatabase]
    public class BuildReservation : IReturn<BuildReservationResponse>
    {
        public Reservation DataModel { get; set; }
        public BuildReservationAction Action { get; set; }
        public BuildReservationPayload Payload { get; set; }
    }

    public class BuildReservationResponse
    {
        public Reservation DataModel { get; set; }

        public ReservationViewModel ViewModel { get; set; }
        
        /// <summary>
        /// By ServiceStack convention, the error code, message and field errors from a thrown
        /// exception are written to this property.
        /// </summary>
        public ResponseStatus ResponseStatus { get; set; }
    }
}
