using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    /// <summary>
    /// Online check-in update; ResGuid and ResCheck together identify and vouch for the payload.
    /// </summary>
    public class UpdateReservationForOnlineCheckinRequestV2 : IRespondWith<ReserveringPlaceholder>
    {
        /// <summary>
        /// This is the guid of the reservation that is created in the database
        /// </summary>
        public string ResGuid { get; set; }

        /// <summary>
        /// This is the Hash of the unencoded values of the payload
        /// </summary>
        public string ResCheck { get; set; }

        public ReserveringPlaceholder Reservation { get; set; }

        /// <summary>
        /// When false, the reservation is worked on without being saved.
        /// </summary>
        public bool DoSave { get; set; }

        public bool IsV2 { get; set; }
    }
}
