/*
 * Accommodation variant of UpdateToGarrofenPlatformRequest; both constructors hand one channel or
 * a channel array straight to the base and add no fields.
 */
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces.Requests.OTA_Client
{
    public class UpdateAccommodationToGarrofenPlatformRequest : UpdateToGarrofenPlatformRequest
    {
        public UpdateAccommodationToGarrofenPlatformRequest(UpdateChannels updateChannel) : base(updateChannel)
        { }

        public UpdateAccommodationToGarrofenPlatformRequest(UpdateChannels[] updateChannel) : base(updateChannel)
        {
        }
    }
}
