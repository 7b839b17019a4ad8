/*
 * Base request naming the update channels to push to; every subclass shares this UpdateChannel
 * array.
 */
using Garrofen.Messaging.Interfaces;
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces.Requests.OTA_Client
{
    public class UpdateToGarrofenPlatformRequest : IRequest
    {
        public UpdateToGarrofenPlatformRequest(UpdateChannels updateChannel)
        {
            // A single channel is wrapped in a one-element array, so readers deal with an array
            // either way.
            UpdateChannel = new[] { updateChannel };
        }

        public UpdateToGarrofenPlatformRequest(UpdateChannels[] updateChannel)
        {
            // The array is kept by reference, not copied, and a null argument is stored as null.
            UpdateChannel = updateChannel;
        }

        public UpdateChannels[] UpdateChannel { get; set; }
    }
}
