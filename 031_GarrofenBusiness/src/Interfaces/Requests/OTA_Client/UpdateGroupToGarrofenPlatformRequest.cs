/*
 * Group variant of UpdateToGarrofenPlatformRequest; both constructors pass one channel or a
 * channel array to the base and add no fields.
 */
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces.Requests.OTA_Client
{
    public class UpdateGroupToGarrofenPlatformRequest : UpdateToGarrofenPlatformRequest
    {
        public UpdateGroupToGarrofenPlatformRequest(UpdateChannels updateChannel) : base(updateChannel)
        { }
        public UpdateGroupToGarrofenPlatformRequest(UpdateChannels[] updateChannel) : base(updateChannel)
        {
        }
    }
}
