/*
 * Hands out two lazily built BookingComClient instances, one for the normal host and one for the
 * secure host. Each is created on first request from an HttpClient obtained from the injected
 * supplier and built with credentials from configuration. Both are cached until Reset disposes and
 * forgets them, so the next call builds a fresh client that rereads the credentials.
 */
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Gateways.Interfaces.ChannelManagers.BookingCom;
using Microsoft.Extensions.Configuration;

namespace Garrofen.Gateways.ChannelManagers.BookingCom
{
    public class BookingComClientProvider : IBookingComClientProvider
    {
        private IBookingComClient _client;
        private IBookingComClient _secureClient;

        private IProvideHttpClient _provideHttpClient;
        private readonly IConfiguration _configuration;

        public BookingComClientProvider(IProvideHttpClient provideHttpClient, IConfiguration configuration)
        {
            _provideHttpClient = provideHttpClient;
            _configuration = configuration;
        }

        public IBookingComClient GetClient()
        {
            if (_client != null) return _client;
            _client = new BookingComClient(_configuration)
                .WithNormalUri(_provideHttpClient.GetClient(HttpClientType.Bookingcom)).Build();
            return _client;
        }

        public IBookingComClient GetSecureClient()
        {
            if (_secureClient != null) return _secureClient;
            _secureClient = new BookingComClient(_configuration)
                .WithSecureUri(_provideHttpClient.GetClient(HttpClientType.BookingcomSecure)).Build();
            return _secureClient;
        }

        /// <summary>
        /// Clearing both references makes the next GetClient or GetSecureClient call go through the
        /// With and Build path again.
        /// </summary>
        public void Reset()
        {
            _secureClient?.Dispose();
            _secureClient = null;
            _client?.Dispose();
            _client = null;
        }
    }
}
