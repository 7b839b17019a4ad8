/*
 * IRequest carrying one UpdateChannels value, exposed through its settable UpdateChannel property.
 */
using Garrofen.Messaging.Interfaces;
using Garrofen.Data.Models;

namespace Garrofen.Business.Requests
{
    public class UpdateActionBookingComRequest : IRequest
    {
        public UpdateChannels UpdateChannel { get; set; }
    }
}
