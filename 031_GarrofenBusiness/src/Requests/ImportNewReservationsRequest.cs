/*
 * Message with no response type, carrying a sequence of ChannelReservation; Reservations is null
 * until a caller sets it.
 */
using Garrofen.Gateways.Interfaces.ChannelManagers;
using Garrofen.Messaging.Interfaces;

using System.Collections.Generic;


namespace Garrofen.Business.Requests
{
    public class ImportNewReservationsRequest : IRequest
    {
        public IEnumerable<ChannelReservation> Reservations { get; set; }

        public ImportNewReservationsRequest()
        {
        }

    }
}
