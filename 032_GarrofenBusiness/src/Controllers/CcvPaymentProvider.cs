/*
 * Talks to a remote payment API over HTTPS with basic authentication, using the access code as
 * user name and an empty password. Hosted-page payments, terminal payments, token payments and
 * refunds each POST a JSON body, and a successful reply goes through MapResponseToPaymentResult
 * into a PaymentResult, while a failed HTTP call returns an unsuccessful PaymentResult carrying
 * the raw body. Transaction lookups read the transaction endpoint by reference, and GetPaymentInfo
 * follows a child reference to find the method actually used. Card tokenization posts to the vault
 * endpoint and caches the raw reply under a hash of access code, masked card number and holder
 * name.
 */
using Garrofen.Business.Exceptions;
using Garrofen.Business.Interfaces;
using Garrofen.Data.Models;
using System;
using ServiceStack;
using ServiceStack.Logging;
using System.Threading.Tasks;
using Garrofen.Gateways.Interfaces.ChannelManagers;
using RestSharp;
using RestSharp.Authenticators;
using System.Security.Cryptography;
using System.Text;
using Newtonsoft.Json;
using Garrofen.Business.Helpers;
using Garrofen.Shared;

namespace Garrofen.Business.Controllers
{
    /// <summary>
    /// Shape of the vault token reply read by TokenizeCreditCard; EraseTimestamp is Unix
    /// milliseconds and becomes TokenValidUntil.
    /// </summary>
    internal class TokenizeCreditCardResponse
    {
        public string Token { get; set; }
        public long EraseTimestamp { get; set; }
        public string ReferenceId { get; set; }
    }

    /// <summary>
    /// Shape of payment, transaction and refund replies read by MapResponseToPaymentResult and
    /// StartRefund; a null FailureCode marks a reply as not failed, and LastUpdate is Unix
    /// milliseconds.
    /// </summary>
    internal class CcvPaymentResponse
    {
        public string Status { get; set; }
        public string PayUrl { get; set; }
        public string Reference { get; set; }
        public long LastUpdate { get; set; }
        public decimal Amount { get; set; }
        public string Method { get; set; }
        public string FailureCode { get; set; }
        public string Message { get; set; }
        public string ChildReferenceId { get; set; }
        public string Type { get; set; }
        public string ReturnUrl { get; set; }
    }

    /// <summary>
    /// Closed set of three-letter language codes sent in the language field; the private
    /// constructor means values come only from the four static properties, each of which builds a
    /// new instance, so compare by Value rather than by reference.
    /// </summary>
    public class CcvLanguage
    {
        private CcvLanguage(string value)
        {
            Value = value;
        }

        public string Value { get; set; }

        public static CcvLanguage English
        {
            get { return new CcvLanguage("eng"); }
        }

        public static CcvLanguage Dutch
        {
            get { return new CcvLanguage("nld"); }
        }

        public static CcvLanguage German
        {
            get { return new CcvLanguage("deu"); }
        }

        public static CcvLanguage French
        {
            get { return new CcvLanguage("fra"); }
        }
    }

    /// <summary>
    /// Holds no state besides the logger, and every method builds its own RestClient and request,
    /// so calls do not share connection objects.
    /// </summary>
    public class CcvPaymentProvider : IPaymentProvider
    {
        private readonly ILog _log;

        const string ccvUrl = "https://redirect.jforce.be/api/v1";

        public CcvPaymentProvider()
        {
            _log = LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// Starts a hosted landing-page payment. amountToPay is in cents and is divided by 100 as a
        /// decimal, so 1250 is sent as 12.50. description is sent both as the description and as
        /// the internal reference. Throws InvalidOperationException when the access code is blank;
        /// a blank currency falls back to EUR.
        /// </summary>
        public async Task<PaymentResult> StartPayment(string accessCode, OnlinePaymentMethods paymentmethod, int amountToPay, string description, string returnUrl, string reportUrl, string bankId, string languageIsoCode, string currency = "EUR")
        {
            if (string.IsNullOrWhiteSpace(accessCode))
                throw new InvalidOperationException("No api key provided");

            if (string.IsNullOrWhiteSpace(currency))
                currency = "EUR";

            // Sets TLS 1.2 on the process-wide ServicePointManager, which changes the protocol for
            // every connection the process opens afterwards, not just this client; each public
            // method repeats this before its request.
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12;

            var client = new RestClient($"{ccvUrl}/payment");
                // Basic authentication: the access code is the user name and the password is
                // empty.
                client.Authenticator = new HttpBasicAuthenticator(accessCode, "");

            var request = new RestRequest(Method.POST);
            // Five-second timeout; the other requests in this class set none and use the RestSharp
            // default.
            request.Timeout = 5000;

            request.AddJsonBody(new
            {
                amount = (decimal)amountToPay / 100,
                currency = currency,
                type = "landingpage",
                description = description,
                internal_reference = description,
                return_url = returnUrl,
                report_url = reportUrl,
                language = MapToCcvLanguage(languageIsoCode).Value
            });

            var response = await client.ExecuteAsync(request);
            _log.Info("CCV payment response:", response.Content);

            // IsSuccessful requires the call to complete with a 2xx status; a 2xx reply can still
            // carry a failure code, which MapResponseToPaymentResult turns into an unsuccessful
            // result.
            if (response.IsSuccessful)
            {
                return MapResponseToPaymentResult(response);
            }
            else
            {
                _log.Error("CCV payment failed: " + response.Content);

                return new PaymentResult()
                {
                    Success = false,
                    Pending = false,
                    PaymentError = response.Content
                };
            }
        }

        /// <summary>
        /// Matches two-letter codes exactly and case-sensitively, so "NL", "nl-BE", null or any
        /// unknown code all fall back to English.
        /// </summary>
        private CcvLanguage MapToCcvLanguage(string isoCode)
        {
            switch (isoCode)
            {
                case "en":
                    return CcvLanguage.English;
                case "nl":
                    return CcvLanguage.Dutch;
                case "de":
                    return CcvLanguage.German;
                case "fr":
                    return CcvLanguage.French;
                default:
                    return CcvLanguage.English;
            }
        }

        /// <summary>
        /// Reads a transaction by reference and deserializes the body with ServiceStack's FromJson
        /// straight into PaymentResultCCVTerminal, whatever the HTTP status.
        /// </summary>
        public async Task<PaymentResultCCVTerminal> GetTerminalPaymentInfo(string accessCode, string paymentId)
        {
            if (string.IsNullOrWhiteSpace(accessCode))
                throw new InvalidOperationException("No api key provided");

            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12;

            var client = new RestClient($"{ccvUrl}/transaction");
            client.Authenticator = new HttpBasicAuthenticator(accessCode, "");

            var request = new RestRequest(Method.GET);
            // On a GET request this parameter is sent as the reference query string value.
            request.AddParameter("reference", paymentId);

            var response = await client.ExecuteAsync(request);
            _log.Info("CCV transaction response: " + response.Content);

            var paymentResult = response.Content.FromJson<PaymentResultCCVTerminal>();

            return paymentResult;
        }

        /// <summary>
        /// Shared by GetPaymentInfo and StartRefund; returns the raw response without checking its
        /// status so each caller decides how to read the body.
        /// </summary>
        private async Task<IRestResponse> GetPaymentRestInfo(string accessCode, string paymentId)
        {
            if (string.IsNullOrWhiteSpace(accessCode))
                throw new InvalidOperationException("No api key provided");

            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12;

            var client = new RestClient($"{ccvUrl}/transaction");
            client.Authenticator = new HttpBasicAuthenticator(accessCode, "");

            var request = new RestRequest(Method.GET);
            request.AddParameter("reference", paymentId);

            var response = await client.ExecuteAsync(request);
            _log.Info("CCV transaction response: " + response.Content);

            return response;
        }

        /// <summary>
        /// A transaction whose method is "landingpage" has that method blanked, and if it has a
        /// child reference the child is looked up by calling this method again, and its method
        /// replaces the blank one. The recursion stops at a transaction with no child reference.
        /// </summary>
        public async Task<PaymentResult> GetPaymentInfo(string accessCode, string paymentId)
        {
            var response = await GetPaymentRestInfo(accessCode, paymentId);

            if (response.IsSuccessful)
            {
                var result = MapResponseToPaymentResult(response);

                if (result.Method == "landingpage")
                {
                    result.Method = "";
                }

                if (!string.IsNullOrWhiteSpace(result.ChildPaymentID))
                {
                    var childResult = await GetPaymentInfo(accessCode, result.ChildPaymentID);
                    // A child with an empty method, including a failed child lookup, which sets
                    // Method to "", leaves the parent's value in place.
                    if (!string.IsNullOrWhiteSpace(childResult.Method))
                    {
                        result.Method = childResult.Method;
                    }
                }

                return result;
            }

            _log.Error("Getting CCV transaction failed: " + response.Content);

            // On a failed lookup Amount is zero and DatePayed is the local time of the lookup, not
            // a payment date; the raw body is appended to the error text.
            return new PaymentResult() 
            {
                Amount = 0.0m,
                DatePayed = DateTime.Now,
                PaymentError = "Could not receive payment details from CCV." + response.Content,
                Success = false,
                Method = "",
                PaymentID = paymentId,
                PaymentUrl = "",
                Pending = false
            };
        }

        /// <summary>
        /// Reads the key this provider uses out of the shared settings object.
        /// </summary>
        public string GetApiKey(InstellingBase instellingen)
        {
            return instellingen.CcvApiKey;
        }

        /// <summary>
        /// Exchanges card details for a vault token with a blocking call. A reply for the same
        /// access code, masked number and holder name is reused from cacheClient for two minutes,
        /// so a repeat in that window makes no HTTP call; a null cacheClient turns caching off.
        /// Failed replies are never cached. balance and isB2B are only copied into the result.
        /// </summary>
        public TokenizedCreditCard TokenizeCreditCard(string accessCode, string reference, string pan, string expiryYear, string expiryMonth, string cardholderName, ServiceStack.Caching.ICacheClient cacheClient, decimal? balance = null, bool isB2B = false)
        {
            if (string.IsNullOrWhiteSpace(accessCode))
                throw new InvalidOperationException("No api key provided");

            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12;

            var client = new RestClient($"{ccvUrl}/vault/token");
            client.Authenticator = new HttpBasicAuthenticator(accessCode, "");

            var request = new RestRequest(Method.POST);

            string firstName = cardholderName;
            string lastName = "";
            // Splits at the first space: "A B C" gives first name "A" and last name "B C"; a name
            // without a space is all first name with an empty last name.
            if (cardholderName.Contains(" "))
            {
                firstName = cardholderName.Substring(0, cardholderName.IndexOf(" "));
                lastName = cardholderName.Substring(cardholderName.IndexOf(" ") + 1);
            }

            // Expiry is month then year joined as given, with no padding or checks, so the caller
            // must supply the format the API expects.
            request.AddJsonBody(new
            {
                reference = reference,
                card = pan,
                expiry = expiryMonth + expiryYear,
                first_name = firstName,
                last_name = lastName
            });

            // The cache key is built from the masked number, not the full one, together with the
            // access code and the unsplit holder name.
            string maskedPan = MaskPan(pan);
            string cacheKey = HashCreditCard(accessCode, maskedPan, cardholderName);

            string jsonResponse = cacheClient?.Get<string>(cacheKey);
            if (jsonResponse == null)
            {
                // Cache for 2 minutes
                var response = client.Execute(request);
                _log.Info("CCV vault/token response: " + response.StatusCode);

                if (!response.IsSuccessful)
                {
                    _log.Error("CCV vault/token failed: " + response.Content);

                    return new TokenizedCreditCard()
                    {
                        Success = false,
                        MaskedPan = MaskPan(pan),
                        ExpiryMonth = expiryMonth,
                        ExpiryYear = expiryYear,
                        CardholderName = $"{firstName} {lastName}",
                        ErrMessage = response.Content
                    };
                }

                // Only a successful raw body is stored, under the key built above.
                cacheClient?.Add(cacheKey, response.Content, TimeSpan.FromMinutes(2));
                jsonResponse = response.Content;
            }

            // On a cache hit the same token, expiry and reference id are returned as for the first
            // call.
            var info = JsonConvert.DeserializeObject<TokenizeCreditCardResponse>(jsonResponse);

            return new TokenizedCreditCard()
            {
                Success = true,
                Token = info.Token,
                TokenValidUntil = DateTimeOffset.FromUnixTimeMilliseconds(info.EraseTimestamp),
                TokenizationTransactionId = info.ReferenceId,
                MaskedPan = maskedPan,
                ExpiryMonth = expiryMonth,
                ExpiryYear = expiryYear,
                CardholderName = $"{firstName} {lastName}",
                Balance = balance,
                IsBusinessToBusiness = isB2B
            };
        }

        /// <summary>
        /// SHA-256 of the three strings joined with no separator, encoded as Base64, which always
        /// gives a 44-character key for the cache.
        /// </summary>
        private string HashCreditCard(string apiKey, string pan, string cardholderName)
        {
            using (var sha256 = SHA256.Create())
            {
                string concatenated = $"{apiKey}{pan}{cardholderName}";
                byte[] inputBytes = Encoding.UTF8.GetBytes(concatenated);

                byte[] hashedBytes = sha256.ComputeHash(inputBytes);
                return Convert.ToBase64String(hashedBytes);
            }
        }

        /// <summary>
        /// Starts a sale on a physical terminal. Unlike StartPayment, amount is a decimal in
        /// currency units sent unchanged, and the currency is fixed to EUR. The terminal's id,
        /// address, port and management system id go in payment_details. A null language becomes
        /// English, while the terminal's own POS language is sent as NLD in every case.
        /// </summary>
        public PaymentResult StartPaymentWithTerminal(string accessCode, decimal amount, string returnUrl, string webhookUrl, string terminalIp, int terminalPort, string terminalId, string terminalManagementSystemId, CcvLanguage language = null)
        {
            if (string.IsNullOrWhiteSpace(accessCode))
                throw new InvalidOperationException("No api key provided");

            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12;

            var client = new RestClient($"{ccvUrl}/payment");
            client.Authenticator = new HttpBasicAuthenticator(accessCode, "");

            var request = new RestRequest(Method.POST);

            if (language == null)
                language = CcvLanguage.English;

            request.AddJsonBody(new
            {
                amount = amount, 
                type = "sale",
                currency = "EUR",
                method = "terminal",
                return_url = returnUrl,
                webhook_url = webhookUrl,
                language = language.Value,
                payment_details = new
                {
                    initialisationTransactionType = "ATTENDED",
                    posLanguage = "NLD",
                    terminalManagementSystemId = terminalManagementSystemId,
                    id = terminalId,
                    ipAddress = terminalIp,
                    port = terminalPort,
                    posInterface = "OPI_NL"
                }

            });

            // Blocking call with the default timeout.
            var response = client.Execute(request);
            _log.Info("CCV payment with terminal response: " + response.Content);

            if (response.IsSuccessful)
            {
                return MapResponseToPaymentResult(response);
            }
            else
            {
                _log.Error("CCV payment with terminal failed: " + response.Content);

                return new PaymentResult()
                {
                    Success = false,
                    Pending = false,
                    PaymentError = response.Content
                };
            }
        }

        /// <summary>
        /// Charges a vault token obtained from TokenizeCreditCard. amount is in currency units, not
        /// cents, and the currency is fixed to EUR. The two request bodies differ only in the
        /// corporate flag that isB2B adds to payment_details.
        /// </summary>
        public PaymentResult StartPaymentWithTokenizedCreditCard(string accessCode, string token, decimal amount, string description, string returnUrl, string webhookUrl, CcvLanguage language = null, bool isB2B = false)
        {
            if (string.IsNullOrWhiteSpace(accessCode))
                throw new InvalidOperationException("No api key provided");

            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12;

            var client = new RestClient($"{ccvUrl}/payment");
            client.Authenticator = new HttpBasicAuthenticator(accessCode, "");

            var request = new RestRequest(Method.POST);

            if (language == null)
                language = CcvLanguage.English;

            if (isB2B)
            {
                request.AddJsonBody(new
                {
                    amount = amount,
                    currency = "EUR",
                    type = "card",
                    description = description,
                    internal_reference = description,
                    return_url = returnUrl,
                    webhook_url = webhookUrl,
                    language = language.Value,
                    payment_details = new
                    {
                        token = token,
                        corporate = "SECURE_CORPORATE"
                    }

                });
            }
            else
            {
                request.AddJsonBody(new
                {
                    amount = amount,
                    currency = "EUR",
                    type = "card",
                    description = description,
                    internal_reference = description,
                    return_url = returnUrl,
                    webhook_url = webhookUrl,
                    language = language.Value,
                    payment_details = new
                    {
                        token = token
                    }

                });
            }

            var response = client.Execute(request);
            _log.Info("CCV payment with token response: " + response.Content);

            if (response.IsSuccessful)
            {
                return MapResponseToPaymentResult(response);
            }
            else
            {
                _log.Error("CCV payment with token failed: " + response.Content);

                return new PaymentResult()
                {
                    Success = false,
                    Pending = false,
                    PaymentError = response.Content
                };
            }
        }

        /// <summary>
        /// Keeps the first six and last four characters and replaces the rest with stars: a
        /// 16-digit number becomes six digits, six stars and four digits. A number shorter than ten
        /// characters makes Substring or the string constructor throw ArgumentOutOfRangeException.
        /// </summary>
        private string MaskPan(string pan)
        {
            string firstSix = pan.Substring(0, 6);
            string lastFour = pan.Substring(pan.Length - 4, 4);
            string maskedPortion = new string('*', pan.Length - firstSix.Length - lastFour.Length);

            return firstSix + maskedPortion + lastFour;
        }

        /// <summary>
        /// A null FailureCode means the API accepted the request; Success and Pending then follow
        /// Status, and any status other than "success" or "pending" leaves both false. A set
        /// FailureCode gives an unsuccessful result with only an error message.
        /// </summary>
        private PaymentResult MapResponseToPaymentResult(IRestResponse response)
        {
            var apiResponse = JsonConvert.DeserializeObject<CcvPaymentResponse>(response.Content);

            if (apiResponse.FailureCode == null)
            {
                // Refund amounts are turned negative, so a refund of 10.00 is reported as -10.00.
                if (apiResponse.Type == "refund")
                {
                    apiResponse.Amount = apiResponse.Amount * -1.0m;
                }

                var result = new PaymentResult();
                    result.Success = apiResponse.Status == "success"; 
                    result.Pending = apiResponse.Status == "pending";
                    // FromUnixTimeMilliseconds yields a UTC offset, and its DateTime is that UTC
                    // time with Kind Unspecified.
                    result.DatePayed = DateTimeOffset.FromUnixTimeMilliseconds(apiResponse.LastUpdate).DateTime;
                    result.Amount = apiResponse.Amount;
                    result.Method = apiResponse.Method;
                    result.PaymentUrl = apiResponse.PayUrl;
                    result.PaymentID = apiResponse.Reference;
                    result.ChildPaymentID = apiResponse.ChildReferenceId;
                return result;
            }
            else
            {
                // Message "M" with code "C" gives "M (C)"; an empty or null message gives just
                // "C", since appending to null yields the code alone. A non-blank reference is
                // then added after a period.
                string errorMessage = apiResponse.Message;
                if (errorMessage.IsNullOrEmptyOrWhiteSpace())
                    errorMessage += apiResponse.FailureCode;
                else
                    errorMessage += " (" + apiResponse.FailureCode + ")";

                if (!apiResponse.Reference.IsNullOrEmptyOrWhiteSpace())
                    errorMessage += ". CCV reference code: " + apiResponse.Reference;

                return new PaymentResult()
                {
                    Success = false,
                    Pending = false,
                    PaymentError = errorMessage
                };
            }
        }

        /// <summary>
        /// Refunds in cents like StartPayment, so amountToRefund 500 sends 5.00. It first looks up
        /// the given transaction and, when that has a child reference, refunds the child instead of
        /// the given id. The status of the lookup is not checked before its body is deserialized.
        /// </summary>
        public async Task<PaymentResult> StartRefund(string accessCode, string paymentId, int amountToRefund, string description, string reportUrl, string currency = "EUR")
        {
            if (string.IsNullOrWhiteSpace(accessCode))
                throw new InvalidOperationException("No api key provided");

            if (string.IsNullOrWhiteSpace(currency))
                currency = "EUR";

            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12;

            var client = new RestClient($"{ccvUrl}/refund");
                client.Authenticator = new HttpBasicAuthenticator(accessCode, "");

            var response = await GetPaymentRestInfo(accessCode, paymentId);
            var payment = JsonConvert.DeserializeObject<CcvPaymentResponse>(response.Content);
            string idToRefund = paymentId;
            if (!string.IsNullOrWhiteSpace(payment.ChildReferenceId))
                idToRefund = payment.ChildReferenceId;

            var request = new RestRequest(Method.POST);
            request.AddJsonBody(new
            {
                amount = (decimal)amountToRefund / 100,
                currency = currency,
                original_reference = idToRefund,
                description = description,
                internal_reference = description,
                report_url = reportUrl
            });

            // The lookup response is replaced by the refund response, so everything after this
            // reads only the refund reply.
            response = await client.ExecuteAsync(request);
            _log.Info("CCV payment response:", response.Content);

            if (response.IsSuccessful)
            {
                return MapResponseToPaymentResult(response);
            }
            else
            {
                _log.Error("CCV payment failed: " + response.Content);

                return new PaymentResult()
                {
                    Success = false,
                    Pending = false,
                    PaymentError = response.Content
                };
            }
        }

    }

    public class AuthorizedCardData
    {
        public string AuthKey { get; set; }
        public decimal Amount { get; set; }
        public string Name { get; set; }
        public string RedirectUrl { get; set; }
        public bool Success { get; set; }
        public string ErrMessage { get; set; }
    }
}
