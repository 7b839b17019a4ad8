/*
 * Message with no response type, carrying one ReservationDetails and a Source string; both are
 * null until a caller fills them.
 */
using Garrofen.Business.Interfaces.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class ProcessModificationFromCubilisRequest : IRequest
    {
        public ReservationDetails Reservation { get; set; }
        public string Source { get; set; }

        public ProcessModificationFromCubilisRequest()
        {
        }

    }
}
