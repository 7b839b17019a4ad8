/*
 * Carries refresh and access tokens, a long ExpiresAt and a user id string, with no result type.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class SetAirbnbTokens : IRequest
    {
        public string RefreshToken { get; set; }
        public string AccessToken { get; set; }
        public long ExpiresAt { get; set; }
        public string Userid { get; set; }
    }
}
