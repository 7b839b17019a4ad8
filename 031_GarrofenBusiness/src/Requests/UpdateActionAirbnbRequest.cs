/*
 * IRequest carrying a single UpdateChannels value in its UpdateChannel property.
 */
using Garrofen.Messaging.Interfaces;
using Garrofen.Data.Models;

namespace Garrofen.Business.Requests
{
    public class UpdateActionAirbnbRequest : IRequest
    {
        public UpdateChannels UpdateChannel { get; set; }
    }
}
