/*
 * Fetches the feature flag names for one database by sending a GetFeatureFlagsRequest through the
 * injected dispatcher, which this controller disposes along with itself. The database can be given
 * either by name or by numeric id. Each overload fills only that one field of the request and
 * returns the dispatcher's result unchanged.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Garrofen.Business
{
    public class FeatureFlagController : IFeatureFlagController
    {
        private readonly IDispatcher _dispatcher;

        public FeatureFlagController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        public void Dispose()
        {
            _dispatcher?.Dispose();
        }

        public async Task<IEnumerable<string>> GetFeatureFlags(string databaseName)
        {
            var result = await _dispatcher.DispatchWithResultAsync(new GetFeatureFlagsRequest { DatabaseName = databaseName });

            return result;
        }

        public async Task<IEnumerable<string>> GetFeatureFlags(int databaseId)
        {
            var result = await _dispatcher.DispatchWithResultAsync(new GetFeatureFlagsRequest { DatabaseId = databaseId });

            return result;
        }
    }
}
