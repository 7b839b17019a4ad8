// Stand-in for Auth0.OidcClient (not served here): only the members this project calls.
using System;
using IdentityModel.OidcClient.Browser;

namespace Auth0.OidcClient
{
    public class Auth0ClientOptions
    {
        /// <summary>The tenant's host name; the authority is https://{Domain}.</summary>
        public string Domain { get; set; }
        public string ClientId { get; set; }
        public string RedirectUri { get; set; }
        public string PostLogoutRedirectUri { get; set; }
        /// <summary>Scopes asked for besides "openid profile email".</summary>
        public string Scope { get; set; }
        public IBrowser Browser { get; set; }
        /// <summary>Oldest sign-in session the service may reuse (sent as max_age); zero asks for a new sign-in.</summary>
        public TimeSpan? MaxAge { get; set; }
        /// <summary>Clock difference tolerated when the tokens' times are checked.</summary>
        public TimeSpan Leeway { get; set; } = TimeSpan.FromMinutes(5);
    }
}
