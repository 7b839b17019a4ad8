/*
 * Carries a username and password; the declared result type, int?, allows null.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class AuthenticateEigenaarRequest : IRespondWith<int?>
    {
        public string Username { get; set; }
        public string Password { get; set; }
    }
}
