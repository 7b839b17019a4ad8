// Stand-in for Auth0.OidcClient (not served here): the sign-in result of Auth0Client's password grant.
using IdentityModel.Client;
using IdentityModel.OidcClient;

namespace Auth0.OidcClient
{
    public class TokenLoginResult : LoginResult
    {
        private readonly TokenResponse _response;
        public TokenLoginResult(TokenResponse response) { _response = response; }
        public override string AccessToken => _response.AccessToken;
        public override string IdentityToken => _response.IdentityToken;
        public override string RefreshToken => _response.RefreshToken;
    }
}
