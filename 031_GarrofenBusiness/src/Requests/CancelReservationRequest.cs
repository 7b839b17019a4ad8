/*
 * Message carrying one reservation number, typed with IRespondWith of bool.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class CancelReservationRequest : IRespondWith<bool>
    {
        public int ReservationNumber { get; set; }
    }
}
