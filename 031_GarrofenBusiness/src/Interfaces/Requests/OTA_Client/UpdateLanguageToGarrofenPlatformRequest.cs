/*
 * Language variant of UpdateToGarrofenPlatformRequest with only the single-channel constructor, so
 * it is built with exactly one channel.
 */
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces.Requests.OTA_Client
{
    public class UpdateLanguageToGarrofenPlatformRequest : UpdateToGarrofenPlatformRequest
    {
        public UpdateLanguageToGarrofenPlatformRequest(UpdateChannels updateChannel) : base(updateChannel)
        { }
    }
}
