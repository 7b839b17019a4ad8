/*
 * Carries a user name and password plus Auth and IsV2 flags, both false by default, and is
 * answered with LoginResult.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class LoginRequest : IRespondWith<LoginResult>
    {
        public string UserName { get; set; }

        public string Password { get; set; }
        public bool Auth { get; set; }
        public bool IsV2 { get; set; }
    }
}
