/*
 * IRequest carrying a single UpdateChannels value in UpdateChannel.
 */
using Garrofen.Messaging.Interfaces;
using Garrofen.Data.Models;

namespace Garrofen.Business.Requests
{
    public class UpdatePriceAirbnbRequest : IRequest
    {
        public UpdateChannels UpdateChannel { get; set; }
    }
}
