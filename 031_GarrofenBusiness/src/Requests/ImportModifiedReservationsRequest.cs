/*
 * Message with no response type, carrying a sequence of ChannelReservation; the constructor leaves
 * Reservations null until it is assigned.
 */
using Garrofen.Gateways.Interfaces.ChannelManagers;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;

namespace Garrofen.Business.Requests
{
    public class ImportModifiedReservationsRequest : IRequest
    {
        public IEnumerable<ChannelReservation> Reservations { get; set; }

        public ImportModifiedReservationsRequest()
        {
        }

    }
}
