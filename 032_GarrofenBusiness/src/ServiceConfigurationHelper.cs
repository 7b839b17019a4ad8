/*
 * Fetches per-database service configuration through the injected dispatcher, which this helper
 * disposes along with itself. Each method puts the database name in a request, and the
 * accommodations request also carries the TOR type. The dispatched list is returned unchanged:
 * partners for that TOR type from one method, bound Tapkey locks from the other.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Dto;
using Garrofen.Dto.TOR;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Garrofen.Business
{
    public class ServiceConfigurationHelper : IServiceConfigurationHelper
    {
        private readonly IDispatcher _dispatcher;

        public ServiceConfigurationHelper(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        public void Dispose()
        {
            _dispatcher?.Dispose();
        }

        public async Task<List<Partner>> GetAccommodationsTor(int torType, string databasename)
        {
            var torAccommodationsInControlserver = await _dispatcher.DispatchWithResultAsync(new GetAccommodationsInTorRequest() { Database = databasename, TorType = torType });
            return torAccommodationsInControlserver;
        }

        public async Task<List<BoundLock>> GetTapkeyBoundLocks(string databasename)
        {
            var TapKeylocks = await _dispatcher.DispatchWithResultAsync(new GetTapKeyLocsForAccountRequest() { Database = databasename });
            return TapKeylocks;
        }
    }
}
