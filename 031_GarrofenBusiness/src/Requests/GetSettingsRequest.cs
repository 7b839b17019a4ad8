/*
 * Parameterless query answered with an InstellingBase; it carries no fields.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GetSettingsRequest : IRespondWith<InstellingBase>
    {
        public GetSettingsRequest()
        {
        }
    }
}
