/*
 * Message with no response type, carrying one ReservationDetails together with a list of
 * Touroperator; the constructor leaves both null until they are assigned.
 */
using Garrofen.Business.Interfaces.Models;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;

namespace Garrofen.Business.Requests
{
    public class ImportReservationFromTorRequest : IRequest
    {
        public List<Touroperator> Touroperators { get; set; }
        public ReservationDetails Reservation { get; set; }

        public ImportReservationFromTorRequest()
        {
        }
    }
}
