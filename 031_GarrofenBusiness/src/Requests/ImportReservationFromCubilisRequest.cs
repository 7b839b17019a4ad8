/*
 * Message with no response type, carrying one ReservationDetails and a Source string; both stay
 * null until assigned.
 */
using Garrofen.Business.Interfaces.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class ImportReservationFromCubilisRequest : IRequest
    {
        public ReservationDetails Reservation { get; set; }
        public string Source { get; set; }

        public ImportReservationFromCubilisRequest()
        {
        }
    }
}
