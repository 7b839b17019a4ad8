/*
 * Parameterless query answered with an InstellingenOnline; it has no fields to fill.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GetSettingsOnlineRequest : IRespondWith<InstellingenOnline>
    {
        public GetSettingsOnlineRequest()
        {
        }
    }
}
