/*
 * IRequest holding one UpdateChannels value in its UpdateChannel property.
 */
using Garrofen.Messaging.Interfaces;
using Garrofen.Data.Models;

namespace Garrofen.Business.Requests
{
    public class UpdatePriceSmartHotel : IRequest
    {
        public UpdateChannels UpdateChannel { get; set; }
    }
}
