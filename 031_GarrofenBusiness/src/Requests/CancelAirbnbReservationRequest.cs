/*
 * Cancels an Airbnb reservation by ConfirmationId and is answered with a bool. All six fields,
 * StatusType included, are strings, so nothing here limits their values.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class CancelAirbnbReservationRequest : IRespondWith<bool>
    {
        public string ConfirmationId { get; set; }
        public string StatusType { get; set; }
        public string Reason { get; set; }
        public string SubReason { get; set; }
        public string MessageGuest { get; set; }
        public string MessageAirbnb { get; set; }
    }
}
