/*
 * Carries a UserAuthId and Email, with ServiceStack's IAuthSession as the declared result type.
 */
using ServiceStack.Auth;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class AuthenticateOwnerRequest : IRespondWith<IAuthSession>
    {
        public string UserAuthId { get; set; }
        public string Email { get; set; }
    }
}
