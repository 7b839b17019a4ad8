/*
 * Fetches an account's hotel listing feed as a string by sending a request through the injected
 * dispatcher; disposing the controller also disposes that dispatcher.
 */
using System.Security;
using Garrofen.Business.Handlers;
using Garrofen.Business.Interfaces;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Controllers
{
    public class HotelListingController : IHotelListingController
    {
        private readonly IDispatcher _dispatcher;

        public HotelListingController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        public void Dispose()
        {
            _dispatcher?.Dispose();
        }

        public string GetFeed(string accountname)
        {
            var request = new GetHotelListingRequest
            {
                AccountName = accountname
            };
            // Dispatches synchronously, blocking until the handler answers, and returns its string
            // unchanged.
            var result = _dispatcher.DispatchWithResult(request);
            return result;
        }
    }
}
