// Stand-in for Auth0.OidcClient (not served here): only the members this project calls.
using System.Configuration;
using System.Net.Http;
using System.Threading;
using System.Threading.Tasks;
using IdentityModel.Client;
using IdentityModel.OidcClient;

namespace Auth0.OidcClient
{
    /// <summary>
    /// Signs in without a browser: the password grant at {authority}/oauth/token for the user in the program's
    /// appSettings "Auth0.Username"/"Auth0.Password"; authority "Auth0.Authority", else https://{Domain}.
    /// Locally that is the web API stand-in (README "Web API stand-in").
    /// </summary>
    public class Auth0Client
    {
        private readonly Auth0ClientOptions _options;

        public Auth0Client(Auth0ClientOptions options) { _options = options; }

        public async Task<LoginResult> LoginAsync(object extraParameters = null, CancellationToken cancellationToken = default(CancellationToken))
        {
            var settings = ConfigurationManager.AppSettings;
            using (var http = new HttpClient())
            {
                var response = await http.RequestPasswordTokenAsync(new PasswordTokenRequest
                {
                    Address = TokenAddress(),
                    ClientId = _options.ClientId,
                    Scope = "openid profile email " + _options.Scope,
                    UserName = settings["Auth0.Username"],
                    Password = settings["Auth0.Password"]
                }, cancellationToken).ConfigureAwait(false);
                return response.IsError ? new LoginResult(response.Error) : new TokenLoginResult(response);
            }
        }

        public async Task<TokenResponse> RefreshTokenAsync(string refreshToken, CancellationToken cancellationToken = default(CancellationToken))
        {
            using (var http = new HttpClient())
            {
                return await http.RequestRefreshTokenAsync(new RefreshTokenRequest
                {
                    Address = TokenAddress(),
                    ClientId = _options.ClientId,
                    RefreshToken = refreshToken
                }, cancellationToken).ConfigureAwait(false);
            }
        }

        /// No browser session is kept, so signing out leaves nothing to end.
        public Task<IdentityModel.OidcClient.Browser.BrowserResultType> LogoutAsync(CancellationToken cancellationToken = default(CancellationToken))
        {
            return Task.FromResult(IdentityModel.OidcClient.Browser.BrowserResultType.Success);
        }

        private string TokenAddress()
        {
            return (ConfigurationManager.AppSettings["Auth0.Authority"] ?? "https://" + _options.Domain).TrimEnd('/') + "/oauth/token";
        }
    }
}
