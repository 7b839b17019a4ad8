/*
 * Sends XML requests to Booking.com over an injected HttpClient and turns the XML replies into
 * typed objects. A caller first picks a base address with WithNormalUri or WithSecureUri, which
 * stores the HttpClient, and then calls Build, which sets a Basic authorization header from two
 * configuration values on that client; every request method reads _client, so this order is
 * required. PostAsync and GetAsync log the call, read the body whatever the status code, and wrap
 * both the raw text and its deserialized form in a BookingComClientResponse. When a POST reply
 * mentions missing authorization, the header is rebuilt and the request is sent once more.
 */
using Garrofen.Business.Helpers;
using Garrofen.Gateways.Interfaces.ChannelManagers.BookingCom;
using Microsoft.Extensions.Configuration;
using ServiceStack;
using ServiceStack.Logging;
using System;
using System.IO;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Text;
using System.Threading.Tasks;
using System.Xml.Serialization;

namespace Garrofen.Gateways.ChannelManagers.BookingCom
{
    public class BookingComClient : IBookingComClient, IDisposable
    {
        private HttpClient _client;
        private readonly ILog _log;
        /// <summary>
        /// Static, so every instance of the class shares it and Build calls on different instances
        /// run one at a time.
        /// </summary>
        private static readonly object _lock = new object();
        private readonly IConfiguration _configuration;


        /// <summary>
        /// Only stores the configuration; no HttpClient is attached until one of the With methods
        /// runs.
        /// </summary>
        public BookingComClient(IConfiguration configuration)
        {
            _log = LogManager.GetLogger(GetType());
            _configuration = configuration;
        }

        /// <summary>
        /// Sets a default base address only when the injected client has none, so an address
        /// already set by the client's supplier wins; returns this so Build can be chained.
        /// </summary>
        public BookingComClient WithNormalUri(HttpClient client)
        {
            if (client.BaseAddress == null)
                client.BaseAddress = new Uri(@"https://supply-xml.booking.com/");

            _client = client;
            return this;
        }

        /// <summary>
        /// Same as WithNormalUri, but falls back to the secure host as the base address.
        /// </summary>
        public BookingComClient WithSecureUri(HttpClient client)
        {
            if (client.BaseAddress == null)
                client.BaseAddress = new Uri(@"https://secure-supply-xml.booking.com/");

            _client = client;
            return this;
        }

        public IBookingComClient Build()
        {
            lock (_lock)
            {
                var machineAccountUser = _configuration["BookingComMachineAccountUser"];
                var machineAccountPassword = _configuration["BookingComMachineAccountPassword"];

                // The header value is Base64 of the ASCII text user:password, so user a and
                // password b give a:b and then YTpi. A missing configuration key yields null,
                // which interpolation turns into an empty string, so a header is still set.
                var authByteArray = Encoding.ASCII.GetBytes($"{machineAccountUser}:{machineAccountPassword}");
                // DefaultRequestHeaders belongs to the HttpClient instance, so the new value
                // applies to every later request sent through it.
                _client.DefaultRequestHeaders.Authorization = new AuthenticationHeaderValue("Basic", Convert.ToBase64String(authByteArray));

                return this;
            }
        }


        /// <summary>
        /// Only drops the reference and does not dispose the HttpClient; after this the request
        /// methods cannot run, because _client is null.
        /// </summary>
        public void Dispose() => _client = null;

        /// <summary>
        /// The relative uri is resolved against BaseAddress, and the status code is not checked, so
        /// an error body goes straight to the deserializer. A body that is not valid XML for T ends
        /// in an InvalidOperationException that carries the body. Unlike PostAsync, this method
        /// makes no second attempt.
        /// </summary>
        public async Task<BookingComClientResponse<T>> GetAsync<T>(string uri)
        {
            _log.Debug($"GET to Booking.com uri {_client.BaseAddress.ToString()}{uri}");
            var response = await _client.GetAsync(uri);
            var responseString = await response.Content.ReadAsStringAsync();
            _log.Debug($"Response from Booking.com after GET to uri {_client.BaseAddress.ToString()}{uri}:\n{responseString}");

            // Diagnostics only: logs the auth scheme and each local IPv4 address, and any error
            // during the lookup is swallowed so the response is still processed.
            if (responseString.Contains("Unauthorized"))
            {
                try
                {
                    var parametrAuth = _client.DefaultRequestHeaders.Authorization;
                    _log.Debug($"Booking.com gave unauthorized with {parametrAuth?.Scheme}");
                    var host = System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName());
                    foreach (var ip in host.AddressList)
                    {
                        if (ip.AddressFamily == System.Net.Sockets.AddressFamily.InterNetwork)
                            _log.Debug($"Booking.com gave unauthorized with Server IP Address {ip.ToString()}");
                    }
                }
                catch
                {
                    // do nothing
                }
            }

            try
            {
                return new BookingComClientResponse<T>()
                {
                    ParsedResponse = XmlDeserializeFromString<T>(responseString),
                    Repsonse = responseString
                };
            }
            catch (Exception ex)
            {
                throw new InvalidOperationException($"Could not deserialize GET response from Booking.com: {responseString}");
            }

        }
        /// <summary>
        /// A separate static client used only for the IP lookup, so it carries no Booking.com base
        /// address or credentials.
        /// </summary>
        private static readonly HttpClient _httpClient = new HttpClient();
        /// <summary>
        /// Returns the public address as plain text from an external echo service; a non-success
        /// status throws HttpRequestException, which the diagnostic block in PostAsync catches.
        /// </summary>
        public static async Task<string> GetPublicIpAddressAsync()
        {
            var response = await _httpClient.GetAsync("https://api.ipify.org");
            response.EnsureSuccessStatusCode();
            return await response.Content.ReadAsStringAsync();
        }

        /// <summary>
        /// XmlSerializer writes the encoding reported by the writer into the XML declaration, and
        /// StringWriter reports UTF-16. This override makes the declaration say UTF-8, matching the
        /// UTF-8 StringContent that is sent.
        /// </summary>
        private class Utf8StringWriter : StringWriter
        {
            public override Encoding Encoding => Encoding.UTF8;
        }
        /// <summary>
        /// Serializes request to XML, logs it in JSV form, posts it and deserializes the reply into
        /// U. Each call makes at most two POSTs.
        /// </summary>
        public async Task<BookingComClientResponse<U>> PostAsync<T, U>(string uri, T request)
        {
            StringContent content;
            var contentString = XmlSerializeToString(request);

            _log.InfoNoSampling($"POST to Booking.com uri {_client.BaseAddress.ToString()}{uri} with content:\n{request.ToJsv()}");
            content = new StringContent(contentString, Encoding.UTF8, "application/xml");

            var response = await _client.PostAsync(uri, content);
            var responseString = await response.Content.ReadAsStringAsync();
            _log.InfoNoSampling($"Response from Booking.com after POST to uri {_client.BaseAddress.ToString()}{uri}:\n{responseString}");

            // This is a plain substring search on the body, so either phrase anywhere in a reply,
            // even inside normal data, triggers the rebuild and resend.
            if (responseString.Contains("Unauthorized") || responseString.Contains("Authorization Required"))
            {
                try
                {
                    var parametrAuth = _client.DefaultRequestHeaders.Authorization;
                    _log.Debug($"Booking.com gave unauthorized with {parametrAuth?.Scheme}");
                    var IP = await GetPublicIpAddressAsync();
                    _log.Debug($"Booking.com gave unauthorized with Server IP Address {IP}");
                }
                catch
                {
                    // do nothing
                }
                // реинициализация _client, так как видимо протухают логин+пароль
                Build();
                // The resend uses the same contentString in a new content object. Its reply
                // replaces the first one with no further check, so a second authorization failure
                // goes on to deserialization.
                content = new StringContent(contentString, Encoding.UTF8, "application/xml");
                response = await _client.PostAsync(uri, content);
                responseString = await response.Content.ReadAsStringAsync();
            }

            try
            {
                return new BookingComClientResponse<U>()
                {
                    ParsedResponse = XmlDeserializeFromString<U>(responseString),
                    Repsonse = responseString
                };
            }
            catch (Exception ex)
            {
                throw new InvalidOperationException($"Could not deserialize POST response from Booking.com\n\nResponse: {responseString}\n\nRequest: {contentString}");
            }

        }

        /// <summary>
        /// Deserializes XML obtained elsewhere, with no HTTP call, into the same response wrapper;
        /// Repsonse holds the input text unchanged.
        /// </summary>
        public BookingComClientResponse<T> MapXmlToResponse<T>(string xml)
        {
            try
            {
                var responseString = xml;
                return new BookingComClientResponse<T>()
                {
                    ParsedResponse = XmlDeserializeFromString<T>(responseString),
                    Repsonse = responseString
                };
            }
            catch (Exception ex)
            {
                throw new InvalidOperationException($"Could not deserialize reservation XML response from Booking.com: {xml}");
            }
        }

        private string XmlSerializeToString<T>(T objectInstance)
        {
            // A new XmlSerializer is built on each call for the static type T, so the element
            // layout comes from the attributes on T.
            var serializer = new XmlSerializer(typeof(T));

            string xml;
            using (var sw = new Utf8StringWriter())
            {
                serializer.Serialize(sw, objectInstance);
                xml = sw.ToString();
            }

            return xml;
        }

        private U XmlDeserializeFromString<U>(string objectData)
        {
            var serializer = new XmlSerializer(typeof(U));

            U response;
            using (TextReader reader = new StringReader(objectData))
            {
                // Throws InvalidOperationException when the text is not well-formed or its root
                // element does not match the root name of U; the public methods rewrap that
                // exception with the raw text.
                response = (U)serializer.Deserialize(reader);
            }

            return response;
        }
    }
}
