/*
 * IRequest carrying one UpdateChannels value in UpdateChannel, with no other data.
 */
using Garrofen.Messaging.Interfaces;
using Garrofen.Data.Models;

namespace Garrofen.Business.Requests
{
    public class UpdateRecentReservationInBookingComRequest : IRequest
    {
        public UpdateChannels UpdateChannel { get; set; }
    }
}
