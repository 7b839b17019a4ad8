// Stand-in for the Exact Online .NET client (not served here): the OAuth2 sign-in its callers use.
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Net.Http;
using System.Text.RegularExpressions;
using Newtonsoft.Json.Linq;

namespace ExactOnline.Client.OAuth
{
    /// <summary>
    /// OAuth2 authorization-code sign-in at Exact Online for one app (client id and secret) and its
    /// redirect address. The first token needs the user: the browser opens Exact's sign-in page and
    /// the user pastes the code (or the whole address Exact redirected to). Later tokens come from the
    /// refresh token.
    /// </summary>
    public class Connector
    {
        private static readonly HttpClient Http = new HttpClient();
        private readonly string _clientId;
        private readonly string _clientSecret;
        private readonly Uri _callbackUrl;
        private string _accessToken;
        private string _refreshToken;
        private DateTime _verloopt;

        public Connector(string clientId, string clientSecret, Uri callbackUrl)
        {
            _clientId = clientId;
            _clientSecret = clientSecret;
            _callbackUrl = callbackUrl;
        }

        /// <summary>Exact Online's address; the setting ExactOnline.EndPoint (appSettings) points it elsewhere, e.g. at this machine.</summary>
        public string EndPoint { get; set; } = System.Configuration.ConfigurationManager.AppSettings["ExactOnline.EndPoint"] ?? "https://start.exactonline.nl";

        public string GetAccessToken()
        {
            if (_accessToken != null && DateTime.UtcNow < _verloopt) return _accessToken;
            if (_refreshToken != null) return Token("refresh_token", "refresh_token", _refreshToken);
            var adres = $"{EndPoint}/api/oauth2/auth?client_id={Uri.EscapeDataString(_clientId ?? "")}&redirect_uri={Uri.EscapeDataString(_callbackUrl.ToString())}&response_type=code&force_login=0";
            try { Process.Start(adres); }
            catch (System.ComponentModel.Win32Exception) { } // no browser here: the address is in the prompt
            var antwoord = Microsoft.VisualBasic.Interaction.InputBox("Meld u aan bij Exact Online in de browser (" + adres + ") en plak hier de code (of het adres waarnaar Exact u stuurde).", "Exact Online aanmelden");
            if (string.IsNullOrWhiteSpace(antwoord)) throw new InvalidOperationException("Aanmelden bij Exact Online afgebroken.");
            var code = Regex.Match(antwoord, @"[?&]code=([^&]+)");
            return Token("authorization_code", "code", code.Success ? Uri.UnescapeDataString(code.Groups[1].Value) : antwoord.Trim());
        }

        private string Token(string grantType, string veld, string waarde)
        {
            var velden = new Dictionary<string, string>
            {
                ["grant_type"] = grantType, [veld] = waarde, ["client_id"] = _clientId,
                ["client_secret"] = _clientSecret, ["redirect_uri"] = _callbackUrl.ToString(),
            };
            using (var antwoord = Http.PostAsync(EndPoint + "/api/oauth2/token", new FormUrlEncodedContent(velden)).GetAwaiter().GetResult())
            {
                var tekst = antwoord.Content.ReadAsStringAsync().GetAwaiter().GetResult();
                if (!antwoord.IsSuccessStatusCode) throw new InvalidOperationException($"Exact Online token: {(int)antwoord.StatusCode} {tekst}");
                var json = JObject.Parse(tekst);
                _accessToken = (string)json["access_token"];
                _refreshToken = (string)json["refresh_token"] ?? _refreshToken;
                _verloopt = DateTime.UtcNow.AddSeconds(((int?)json["expires_in"] ?? 600) - 30);
                return _accessToken;
            }
        }
    }
}
