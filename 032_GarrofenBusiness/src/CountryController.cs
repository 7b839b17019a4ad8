/*
 * Exposes country lookups by wrapping each argument in a request object and handing it to an
 * injected dispatcher, returning whatever the dispatcher yields. The methods hold no state apart
 * from that dispatcher.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System.Threading.Tasks;

namespace Garrofen.Business
{
    public class CountryController : BusinessController, ICountryController
    {
        private readonly IDispatcher _dispatcher;
        public CountryController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        /// <summary>
        /// Also disposes the injected dispatcher, so a dispatcher shared with other objects becomes
        /// disposed for them too.
        /// </summary>
        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }

        public Task<System.Collections.Generic.List<Land>> AllCountries()
        {
            return _dispatcher.DispatchWithResultAsync(new AllCountriesRequest());
        }

        public Task<Land> FetchById(int id)
        {
            return _dispatcher.DispatchWithResultAsync(new FetchCountryByIdRequest() { Country = id });
        }

        public Task<Land> FetchByName(string name)
        {
            return _dispatcher.DispatchWithResultAsync(new FetchCountryByNameRequest(name));
        }

        /// <summary>
        /// Uses the one-argument request constructor, while the two methods below pass 2 as a
        /// second argument.
        /// </summary>
        public Task<Land> FetchByCode(string name)
        {
            return _dispatcher.DispatchWithResultAsync(new FetchCountryByCodeRequest(name));
        }

        public Task<Land> FetchByTwoCharacterCodeAsync(string name)
        {
            return _dispatcher.DispatchWithResultAsync(new FetchCountryByCodeRequest(name, 2));
        }

        /// <summary>
        /// Builds the same request as the async method above, but sends it through
        /// DispatchWithResult instead of DispatchWithResultAsync.
        /// </summary>
        public Land FetchByTwoCharacterCode(string name)
        {
            return _dispatcher.DispatchWithResult(new FetchCountryByCodeRequest(name, 2));
        }
    }
}
