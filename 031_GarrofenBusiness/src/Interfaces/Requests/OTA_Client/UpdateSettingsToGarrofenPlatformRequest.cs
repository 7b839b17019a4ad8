/*
 * Settings variant of UpdateToGarrofenPlatformRequest; both constructors pass one channel or a
 * channel array to the base and add no fields.
 */
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces.Requests.OTA_Client
{
    public class UpdateSettingsToGarrofenPlatformRequest : UpdateToGarrofenPlatformRequest
    {
        public UpdateSettingsToGarrofenPlatformRequest(UpdateChannels updateChannel) : base(updateChannel)
        { }
        public UpdateSettingsToGarrofenPlatformRequest(UpdateChannels[] updateChannel) : base(updateChannel)
        {
        }
    }
}
