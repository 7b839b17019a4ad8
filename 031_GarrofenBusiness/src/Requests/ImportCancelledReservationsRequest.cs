/*
 * Message with no response type, carrying a sequence of ChannelReservation; Reservations stays
 * null unless a caller assigns it.
 */
using Garrofen.Gateways.Interfaces.ChannelManagers;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;

namespace Garrofen.Business.Requests
{
    public class ImportCancelledReservationsRequest : IRequest
    {
        public IEnumerable<ChannelReservation> Reservations { get; set; }

        public ImportCancelledReservationsRequest()
        {
        }
    }
}
