// Stand-in for Auth0.OidcClient (not served here): only the members this project calls.
using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;
using IdentityModel.OidcClient;

namespace Auth0.OidcClient
{
    /// <summary>OpenID Connect sign-in against https://{Domain} through the served IdentityModel.OidcClient.</summary>
    public class Auth0Client
    {
        private readonly Auth0ClientOptions _options;
        private readonly IdentityModel.OidcClient.OidcClient _client;

        public Auth0Client(Auth0ClientOptions options)
        {
            _options = options;
            var scope = "openid profile email" + (string.IsNullOrWhiteSpace(options.Scope) ? "" : " " + options.Scope);
            _client = new IdentityModel.OidcClient.OidcClient(new OidcClientOptions
            {
                Authority = "https://" + options.Domain,
                ClientId = options.ClientId,
                RedirectUri = options.RedirectUri,
                PostLogoutRedirectUri = options.PostLogoutRedirectUri,
                Scope = scope,
                Browser = options.Browser,
                ClockSkew = options.Leeway,
                LoadProfile = false
            });
        }

        public Task<LoginResult> LoginAsync(object extraParameters = null, CancellationToken cancellationToken = default(CancellationToken))
        {
            var request = new LoginRequest { FrontChannelExtraParameters = new Dictionary<string, string>() };
            if (_options.MaxAge != null)
                request.FrontChannelExtraParameters["max_age"] = ((long)_options.MaxAge.Value.TotalSeconds).ToString();
            return _client.LoginAsync(request, cancellationToken);
        }

        public Task<IdentityModel.OidcClient.Results.RefreshTokenResult> RefreshTokenAsync(string refreshToken, CancellationToken cancellationToken = default(CancellationToken))
        {
            return _client.RefreshTokenAsync(refreshToken, null, cancellationToken);
        }

        public async Task<IdentityModel.OidcClient.Browser.BrowserResultType> LogoutAsync(CancellationToken cancellationToken = default(CancellationToken))
        {
            var result = await _client.LogoutAsync(new LogoutRequest(), cancellationToken);
            return result.IsError ? IdentityModel.OidcClient.Browser.BrowserResultType.UnknownError : IdentityModel.OidcClient.Browser.BrowserResultType.Success;
        }
    }
}
