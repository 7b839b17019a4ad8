/*
 * Connects a tenant database to an external bookkeeping API over OAuth2 and keeps that
 * connection's state in a JSON blob named after the database. ValidateTokenAsync is the entry
 * point: it either trades a new authorization token for tokens or refreshes the stored ones, and
 * loading a stored context also pulls ledger accounts and VAT codes into its settings. Token
 * refreshes write the context back to blob storage. All HTTP traffic goes through one static
 * HttpClient whose base address comes from the region settings that FillConfigurationProperties
 * picks from the token prefix, so that method must run before the client is first used.
 */
using Garrofen.Bookkeeping.Models;
using Garrofen.Business.Bookkeeping.Exact;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Bookkeeping;
using Garrofen.Business.Interfaces.Bookkeeping.Exact;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Data.Interfaces;
using Garrofen.Gateways.Interfaces.StorageBlob;
using Garrofen.Interfaces.Bookkeeping;
using ExactOnline.Client.Models.VAT;
using Microsoft.Extensions.Configuration;
using Newtonsoft.Json;
using ServiceStack.Caching;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Threading.Tasks;
using Microsoft.WindowsAzure.Storage;

namespace Garrofen.Business.Bookkeeping.Exact
{
    public class ExactApiClient: IConnectionClient
    {
        private readonly IConfiguration _configuration;
        private readonly IHaveConnectionString _connectionStringProvider;
        private readonly ILog _logger;
        /// <summary>
        /// Shared by every instance of this class; per-request bearer tokens are set on each
        /// request message and not on this client's default headers, so callers for different
        /// databases do not overwrite each other's credentials.
        /// </summary>
        private static readonly HttpClient _httpClient = new HttpClient();
        /// <summary>
        /// One blob per tenant database holds its serialized synchronization context.
        /// </summary>
        private string FileName => $"{_connectionStringProvider.Database}.lock";
        private readonly IStorageBlobGateway _containerClient;
        /// <summary>
        /// Filled by FillConfigurationProperties from the token prefix; BaseAddress, ClientID and
        /// ClientSecret stay empty until a token has been inspected.
        /// </summary>
        private string BaseAddress { get; set; }
        private string ClientID { get; set; }
        private string ClientSecret { get; set; }
        private readonly ICacheClient _cacheClient;
        /// <summary>
        /// Sets the base address and JSON Accept header only on the first access, while BaseAddress
        /// is still unset; later instances reuse whatever base address was applied first.
        /// </summary>
        private HttpClient ExactClient
        {
            get
            {
                if (_httpClient.BaseAddress == null)
                {
                    _httpClient.BaseAddress = new Uri(BaseAddress);
                    _httpClient.DefaultRequestHeaders.Accept.Add(new MediaTypeWithQualityHeaderValue("application/json"));
                }

                return _httpClient;
            }
        }

        public ExactApiClient(IConfiguration configuration, IHaveConnectionString connectionStringProvider, IStorageBlobGatewayProvider storageBlobGatewayProvider, ICacheClient cacheClient)
        {
            _configuration = configuration;
            _connectionStringProvider = connectionStringProvider;
            _logger = LogManager.GetLogger("ExactApiClient");
            _containerClient = storageBlobGatewayProvider.GetBlobGateway(Gateways.Interfaces.StorageBlob.StorageBlobGatewayType.Bookkeeping);
            _cacheClient = cacheClient;
        }

        /// <summary>
        /// A non-empty token starts a new connection, reusing any stored context so its settings
        /// survive; with no token, an existing stored context is refreshed. With neither, null is
        /// returned.
        /// </summary>
        public async Task<SynchronizationContext> ValidateTokenAsync(string token)
        {
            var syncContext = await GetSynchronizationContextAsync();
            if (!string.IsNullOrEmpty(token))
            { 
                syncContext = await CreateNewExactConnection(token, syncContext);
            }
            else if (syncContext != null)
            {
                syncContext = await RefreshAccessTokenAsync(syncContext);
            }

            return syncContext;
        }

        /// <summary>
        /// Refreshes tokens when needed and then always persists the context, even if the access
        /// token was still valid.
        /// </summary>
        public async Task<SynchronizationContext> RefreshAccessTokenAsync(SynchronizationContext synchronizationContext)
        {
            await RefreshTokensAsync(synchronizationContext);
            await SaveSynchronizationContextAsync(synchronizationContext);
            return synchronizationContext;
        }

        /// <summary>
        /// Reuses the access token while it has at least 15 more seconds before its stored
        /// expiration. With expires_in 600, BuildAuthenticationContext stores now+590s, so a
        /// refresh starts about 575 seconds after the token was issued.
        /// </summary>
        public async Task<SynchronizationContext> RefreshTokensAsync(SynchronizationContext synchronizationContext)
        {
            // if access_token has not expired => create credentials
            if (DateTime.UtcNow.AddSeconds(15).CompareTo(DateTime.Parse(synchronizationContext.AuthenticationContext["access_token_expiration"])) <= 0)
            {
                // The access token's prefix still selects the config section and so the client ID,
                // secret and base address used by later calls.
                FillConfigurationProperties(synchronizationContext.AuthenticationContext["access_token"]);
                return synchronizationContext;
            }

            // If old expired => refresh access_token
            var splitRefreshToken = synchronizationContext.AuthenticationContext["refresh_token"].Split('.');
            FillConfigurationProperties(synchronizationContext.AuthenticationContext["refresh_token"]);
            var refreshToken = splitRefreshToken[1] ?? synchronizationContext.AuthenticationContext["refresh_token"];
            var requestContent = new FormUrlEncodedContent(new[]
            {
                new KeyValuePair<string, string>("refresh_token", refreshToken),
                new KeyValuePair<string, string>("grant_type", "refresh_token"),
                new KeyValuePair<string, string>("client_id", ClientID),
                new KeyValuePair<string, string>("client_secret", ClientSecret)
            });

            var response = await ExactClient.PostAsync("api/oauth2/token", requestContent);
            var raw = await response.Content.ReadAsStringAsync();
            // Only the status code is logged; the response is parsed whether or not the request
            // succeeded.
            _logger.Warn("refreshed: " + response.StatusCode);
            var refreshData = JsonConvert.DeserializeObject<Dictionary<string, string>>(raw);

            // Replaces the whole authentication dictionary, including a freshly computed
            // refresh-token expiration.
            synchronizationContext.AuthenticationContext = BuildAuthenticationContext(refreshData);
            return synchronizationContext;
        }

        /// <summary>
        /// Returns null only when the blob is missing; any other storage or parse error propagates
        /// to the caller.
        /// </summary>
        public async Task<SynchronizationContext> GetSynchronizationContextAsync()
        {
            try
            {
                var jsonData = await _containerClient.DownloadTextAsync(FileName);
                var synchronizationContext = JsonConvert.DeserializeObject<SynchronizationContext>(jsonData);

                // Both appends may call RefreshAccessTokenAsync, so loading a context can also
                // rewrite the blob with refreshed tokens.
                synchronizationContext = await AppendAvailableLedgerAccounts(synchronizationContext);
                synchronizationContext = await AppendAvailableVatCodes(synchronizationContext);
                return synchronizationContext;
            }
            catch (StorageException ex) when (ex.Message == "The specified blob does not exist.")
            {
                return null;
            }
        }

        /// <summary>
        /// The prefix picks one of three configuration sections: "stampES", "stampDE", or the
        /// default section for anything else.
        /// </summary>
        private void FillConfigurationProperties(string tokenPrefix)
        {
            if (tokenPrefix.StartsWith("stampES"))
            {
                BaseAddress = _configuration["Exact:ES:BaseAddress"];
                ClientID = _configuration["Exact:ES:ClientId"];
                ClientSecret = _configuration["Exact:ES:ClientSecret"];
            }
            else if (tokenPrefix.StartsWith("stampDE"))
            {
                BaseAddress = _configuration["Exact:DE:BaseAddress"];
                ClientID = _configuration["Exact:DE:ClientId"];
                ClientSecret = _configuration["Exact:DE:ClientSecret"];
            }
            else
            {
                BaseAddress = _configuration["Exact:BaseAddress"];
                ClientID = _configuration["Exact:ClientId"];
                ClientSecret = _configuration["Exact:ClientSecret"];
            }
        }

        /// <summary>
        /// Ledger accounts are cached for an hour per bookkeeping division, so every context for
        /// the same division shares one list and changes in the remote ledger show up only after
        /// the entry expires.
        /// </summary>
        private async Task<SynchronizationContext> AppendAvailableLedgerAccounts(SynchronizationContext context)
        {
            var cacheKey = $"exact_glaccount_{context.BookkeepingSettings.ExternalBookkeepingIdentifier}";

            var cacheResult = _cacheClient.Get<List<LedgerAccount>>(cacheKey);
            if (cacheResult != null)
            {
                context.BookkeepingSettings.BeschikbareGrootboeken = cacheResult.ToArray();
                return context;
            }

            // Any failure while fetching is logged and swallowed, leaving the settings' ledger
            // account list as it was and adding nothing to the cache.
            try
            {
                context = await RefreshAccessTokenAsync(context);

                var allGlAccounts = new List<LedgerAccount>();
                // The same access token is used for every page, taken after the refresh on the
                // previous line.
                var accessToken = context.AuthenticationContext["access_token"];
                var lookup = await SendAuthorizedAsync(HttpMethod.Get, $"api/v1/{context.BookkeepingSettings.ExternalBookkeepingIdentifier}/financial/GLAccounts?$select=ID,Code,Description,Type", accessToken);
                var rawGLAccounts = await lookup.Content.ReadAsStringAsync();
                _logger.InfoFormat("LedgerAccounts request {0}", rawGLAccounts);
                var glAccounts = JsonConvert.DeserializeObject<ExactResponse<LedgerAccount>>(rawGLAccounts);
                allGlAccounts.AddRange(glAccounts.d.results);

                // Follows the response's next-page link until it is empty, collecting the results
                // of every page.
                while (!string.IsNullOrEmpty(glAccounts.d.__next))
                {
                    var nextGlAccounts = await SendAuthorizedAsync(HttpMethod.Get, glAccounts.d.__next, accessToken);
                    rawGLAccounts = await nextGlAccounts.Content.ReadAsStringAsync();
                    glAccounts = JsonConvert.DeserializeObject<ExactResponse<LedgerAccount>>(rawGLAccounts);
                    allGlAccounts.AddRange(glAccounts.d.results);
                }

                // Sorted by code before being stored and cached, so callers get a stable order
                // across pages.
                context.BookkeepingSettings.BeschikbareGrootboeken = allGlAccounts.OrderBy(x => x.Code).ToArray();
                _cacheClient.Add(cacheKey, context.BookkeepingSettings.BeschikbareGrootboeken, TimeSpan.FromHours(1));
            }
            catch (Exception e)
            {
                _logger.Error(e.Message, e);
            }


            return context;
        }

        private async Task<SynchronizationContext> AppendAvailableVatCodes(SynchronizationContext context)
        {
            // VAT codes are fetched only when the settings have none yet; an empty array counts as
            // already loaded.
            if (context.BookkeepingSettings.BtwCodes != null)
                return context;

            try
            {
                context = await RefreshAccessTokenAsync(context);

                var allVatCodes = new List<VATCode>();

                var accessToken = context.AuthenticationContext["access_token"];
                var lookup = await SendAuthorizedAsync(HttpMethod.Get, $"api/v1/{context.BookkeepingSettings.ExternalBookkeepingIdentifier}/vat/VATCodes?$select=ID,Code,Type", accessToken);
                var rawVatCodes = await lookup.Content.ReadAsStringAsync();
                _logger.InfoFormat("VATCode request {0}", rawVatCodes);

                var vatCodes = JsonConvert.DeserializeObject<ExactResponse<VATCode>>(rawVatCodes);
                allVatCodes.AddRange(vatCodes.d.results);

                while (!string.IsNullOrEmpty(vatCodes.d.__next))
                {
                    var nextVatCodes = await SendAuthorizedAsync(HttpMethod.Get, vatCodes.d.__next, accessToken);
                    rawVatCodes = await nextVatCodes.Content.ReadAsStringAsync();
                    vatCodes = JsonConvert.DeserializeObject<ExactResponse<VATCode>>(rawVatCodes);
                    allVatCodes.AddRange(vatCodes.d.results);
                }

                // A VAT code whose Type is "I" is mapped to IsVatIncluded; every other type maps
                // to false. Codes are trimmed of surrounding whitespace.
                var vatIncludedType = "I";
                context.BookkeepingSettings.BtwCodes = allVatCodes?.Select(x => new VatCode { Code = x.Code?.Trim(), IsVatIncluded = x.Type == vatIncludedType }).ToArray();
            }
            catch (Exception e)
            {
                _logger.Error(e.Message, e);
            }


            return context;
        }

        /// <summary>
        /// Overwrites the tenant's blob with the full context, including tokens and bookkeeping
        /// settings.
        /// </summary>
        public async Task SaveSynchronizationContextAsync(SynchronizationContext synchronizationContext)
        {
            var jsonData = JsonConvert.SerializeObject(synchronizationContext);
            await _containerClient.UploadTextAsync(FileName, jsonData);
        }

        private async Task<HttpResponseMessage> SendAuthorizedAsync(HttpMethod method, string requestUri, string accessToken, HttpContent content = null)
        {
            // Disposing the request after SendAsync is fine for reading: HttpClient buffers the
            // response body by default, so callers can still read the content.
            using (var request = new HttpRequestMessage(method, requestUri) { Content = content })
            {
                request.Headers.Authorization = new AuthenticationHeaderValue("Bearer", accessToken);
                return await ExactClient.SendAsync(request);
            }
        }

        /// <summary>
        /// Normalizes a token-endpoint response into the stored shape. Expirations are written in
        /// the invariant sortable "s" format, which RefreshTokensAsync parses again with
        /// DateTime.Parse.
        /// </summary>
        private Dictionary<string, string> BuildAuthenticationContext(Dictionary<string, string> accessToken)
        {
            // A response without access_token is only logged here; the lookups below still read
            // it.
            if (!accessToken.TryGetValue("access_token", out _))
            {
                var failedMessage = string.Join(";", accessToken.Select(x => x.Key + "=" + x.Value));
                _logger.Warn("failed " + failedMessage);
            }

            // The access expiration is shortened by 10 seconds. The refresh expiration is fixed at
            // 27 days from now, whatever the server returned. The base address in use is recorded
            // under "server".
            return new Dictionary<string, string>
            {
                {
                    "access_token", accessToken["access_token"]
                },
                {
                    "access_token_expiration", DateTime.UtcNow
                        .AddSeconds(int.Parse(accessToken["expires_in"]) - 10)
                        .ToString("s", System.Globalization.CultureInfo.InvariantCulture)
                },
                {
                    "refresh_token", accessToken["refresh_token"]
                },
                {
                    "refresh_token_expiration", DateTime.UtcNow
                        .AddDays(27)
                        .ToString("s", System.Globalization.CultureInfo.InvariantCulture)
                },
                {
                    "server", BaseAddress
                }
            };
        }

        /// <summary>
        /// The token has the form "prefix.code": with "stampDE.abc", the prefix "stampDE" selects
        /// the DE config and "abc" is sent as the authorization code.
        /// </summary>
        private async Task<SynchronizationContext> CreateNewExactConnection(string token, SynchronizationContext syncContext = null)
        {
            _logger.Info("Creating new exact connection");
            var accessToken = token.Split('.')[1] ?? token;
            FillConfigurationProperties(token.Split('.')[0]);

            // A brand-new context is created only when nothing was stored; an existing one keeps
            // its bookkeeping settings and just gets new tokens.
            if (syncContext == null)
            {
                syncContext = new SynchronizationContext();
                syncContext.BookkeepingSoftware = BookkeepingSoftware.Exact;
            }
            
            var content = new[]
            {
                new KeyValuePair<string, string>("code", accessToken),
                new KeyValuePair<string, string>("redirect_uri", _configuration["Exact:RedirectUri"]),
                new KeyValuePair<string, string>("grant_type", "authorization_code"),
                new KeyValuePair<string, string>("client_id", ClientID),
                new KeyValuePair<string, string>("client_secret", ClientSecret)
            };
            var requestContent = new FormUrlEncodedContent(content);
            var result = await ExactClient.PostAsync("api/oauth2/token", requestContent);
            var rawAuthContext = await result.Content.ReadAsStringAsync();
            _logger.InfoFormat("Token request {0}", result.StatusCode);
            var authContext = JsonConvert.DeserializeObject<Dictionary<string, string>>(rawAuthContext);

            // A failed exchange returns null before anything is stored, so the previous blob stays
            // untouched.
            if (!result.IsSuccessStatusCode || string.IsNullOrEmpty(authContext["access_token"]))
            {
                return null;
            }

            syncContext.Database = _connectionStringProvider.Database;
            syncContext.Server = _connectionStringProvider.Server;
            syncContext.AuthenticationContext = BuildAuthenticationContext(authContext);

            // The division must be set before registering webhooks, because the webhook URL is
            // built from ExternalBookkeepingIdentifier. The context is saved only after both steps
            // succeed, so a webhook registration failure leaves nothing saved.
            await AppendAccountingDivisionToSettings(syncContext);
            await RegisterCallbackForPayments(syncContext);
            await SaveSynchronizationContextAsync(syncContext);
            return syncContext;
        }

        /// <summary>
        /// Asks the API for the current user's accounting division and stores it as the external
        /// bookkeeping identifier, creating the settings object if needed.
        /// </summary>
        private async Task AppendAccountingDivisionToSettings(SynchronizationContext syncContext)
        {
            var accessToken = syncContext.AuthenticationContext["access_token"];
            var meResponse = await SendAuthorizedAsync(HttpMethod.Get, "api/v1/current/Me?$select=AccountingDivision", accessToken);
            var raw = await meResponse.Content.ReadAsStringAsync();
            _logger.InfoFormat("Me request {0}", raw);
            var result = JsonConvert.DeserializeObject<ExactResponse<Me>>(raw);
            if (syncContext.BookkeepingSettings == null)
            {
                syncContext.BookkeepingSettings = new BookkeepingSettings();
            }

            // Takes the division from the first result only.
            syncContext.BookkeepingSettings.ExternalBookkeepingIdentifier = result.d.results.First().AccountingDivision.ToString();

            // The division listing is fetched only to be logged; a failure there does not stop the
            // connection from being created.
            try
            {
                var bookkeepingAdministration =
                    await SendAuthorizedAsync(HttpMethod.Get,
                        $"api/v1/{syncContext.BookkeepingSettings.ExternalBookkeepingIdentifier}/system/AllDivisions?$select=Code,CustomerName,Description", accessToken);
                var rawAdministration = await bookkeepingAdministration.Content.ReadAsStringAsync();

                _logger.Info(rawAdministration);
            }
            catch (Exception ex)
            {
                _logger.Error(ex);
            }
        }

        /// <summary>
        /// Subscribes the tenant's callback endpoint to cash-entry and bank-entry notifications,
        /// skipping any topic that already appears in the existing subscriptions.
        /// </summary>
        private async Task RegisterCallbackForPayments(SynchronizationContext syncContext)
        {
            // The callback path ends with the database name so incoming notifications can be
            // routed to the right tenant.
            var callbackUrl = $"https://func-bookkeeping-prod.example/api/exact/{syncContext.Database}";
            var webhookSubscriptionUrl = $"api/v1/{syncContext.BookkeepingSettings.ExternalBookkeepingIdentifier}/webhooks/WebhookSubscriptions";

            var accessToken = syncContext.AuthenticationContext["access_token"];
            var webhookLookUpResponse = await SendAuthorizedAsync(HttpMethod.Get, webhookSubscriptionUrl, accessToken);
            var existingWebhooks = await webhookLookUpResponse.Content.ReadAsStringAsync();

            HttpResponseMessage response;
            // A plain text search of the raw subscription response: any occurrence of the topic
            // name counts as already registered.
            if (!existingWebhooks.Contains("CashEntries"))
            {
                var cashEntryCallbackRequest = new
                {
                    CallbackURL = callbackUrl,
                    Topic = "CashEntries"
                };

                var cashRequestContent = new StringContent(JsonConvert.SerializeObject(cashEntryCallbackRequest), System.Text.Encoding.UTF8, "application/json");
                response = await SendAuthorizedAsync(HttpMethod.Post, webhookSubscriptionUrl, accessToken, cashRequestContent);
                var raw2 = await response.Content.ReadAsStringAsync();
                _logger.InfoFormat("CashEntries callback response {0}", raw2);
                if (!response.IsSuccessStatusCode)
                {
                    // A rejected subscription throws, which aborts CreateNewExactConnection before
                    // the context is saved.
                    throw new Exception(raw2);
                }
            }
            
            // Checked against the same response fetched earlier, so registering CashEntries does
            // not affect this test.
            if (!existingWebhooks.Contains("BankEntries"))
            {
                var bankEntryCallbackRequest = new
                {
                    CallbackURL = callbackUrl,
                    Topic = "BankEntries"
                };

                var bankRequestContent = new StringContent(JsonConvert.SerializeObject(bankEntryCallbackRequest), System.Text.Encoding.UTF8, "application/json");
                response = await SendAuthorizedAsync(HttpMethod.Post, webhookSubscriptionUrl, accessToken, bankRequestContent);
                var raw = await response.Content.ReadAsStringAsync();
                _logger.InfoFormat("BankEntries callback response {0}", raw);
                if (!response.IsSuccessStatusCode)
                {
                    throw new Exception(raw);
                }
            }
        }
    }
}
