/*
 * Parameterless query answered with an Instelling; it carries no fields.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GetSettingsExtendedRequest : IRespondWith<Instelling>
    {
        public GetSettingsExtendedRequest()
        {
        }
    }
}
