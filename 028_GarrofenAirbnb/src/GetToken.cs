/*
 * Token request whose route already carries the _unwrapped=true query flag; it sends code and
 * refresh_token.
 */
using ServiceStack;

namespace Garrofen.Airbnb
{
    [Route("oauth2/authorizations?_unwrapped=true")]
    public class GetToken : IReturn<AirbnbAccessToken>
    {
        public string code { get; set; }
        public string refresh_token { get; set; }
    }
}
