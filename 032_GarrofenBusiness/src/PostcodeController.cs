/*
 * Looks up a postcode area synchronously by dispatching a GetAdresByPostcodeRequest that carries
 * the postcode and an optional house number, and returns the dispatcher's result as it is. The
 * injected dispatcher is disposed when this controller is disposed.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Gateways.Interfaces;
using Garrofen.Messaging.Interfaces;
using PostcodeAPI.Model;

namespace Garrofen.Business
{
    public class PostcodeController : IPostcodeController
    {
        private readonly IDispatcher _dispatcher;

        public PostcodeController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        public void Dispose()
        {
            _dispatcher?.Dispose();
        }

        public PostcodeArea GetPostcodeArea(string postcode, string houseNumber = null)
        {
            var result = _dispatcher.DispatchWithResult(new GetAdresByPostcodeRequest()
            {
                Postcode = postcode,
                HouseNumber = houseNumber
            });

            return result;
        }
    }
}
