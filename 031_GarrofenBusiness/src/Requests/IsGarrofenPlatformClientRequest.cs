/*
 * Parameterless query answered with a bool; it carries no fields.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class IsGarrofenPlatformClientRequest : IRespondWith<bool>
    {
        public IsGarrofenPlatformClientRequest()
        {
        }
    }
}
