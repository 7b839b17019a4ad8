/*
 * Identifies a reservation by a string number plus PinPart, and declares no result type.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
    public class CheckinReservationRequest : IRequest
    {
        public string ReservationNumber { get; set; }
        public string PinPart { get; set; }
    }
}
