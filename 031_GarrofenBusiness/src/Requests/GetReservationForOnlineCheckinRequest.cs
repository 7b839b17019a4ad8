/*
 * Query answered with a ReserveringPlaceholder, carrying the ResGuid, ResCheck and Email strings
 * exactly as the caller sets them.
 */
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GetReservationForOnlineCheckinRequest : IRespondWith<ReserveringPlaceholder>
    {
        public string ResGuid { get; set; }
        public string ResCheck { get; set; }
        public string Email { get; set; }

	}
}
