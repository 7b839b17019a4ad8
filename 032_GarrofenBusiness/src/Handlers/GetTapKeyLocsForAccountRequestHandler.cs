/*
 * Returns the Tapkey locks bound to the account whose Database matches the request. It builds a
 * Tapkey client from the configured client id and secret and a Tapkey HTTP client, then asks for
 * the locks of the account's owner id. An empty list is returned when that owner id is blank or
 * when anything throws.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces.Helpers;
using Microsoft.Extensions.Configuration;

using Garrofen.Messaging.Interfaces;
using Garrofen.TapKey;
using Garrofen.Dto;
using Garrofen.Data.Gateways;

namespace Garrofen.Business.Handlers
{
    public class GetTapKeyLocsForAccountRequestHandler : IHandleAsync<Interfaces.Requests.GetTapKeyLocsForAccountRequest, List<BoundLock>>
    {

        private readonly IConfiguration _configuration;
        private readonly IProvideHttpClient _provideHttpClient;
        public GetTapKeyLocsForAccountRequestHandler(IProvideHttpClient provideHttpClient, IConfiguration configuration)
        {
            _configuration = configuration;
            _provideHttpClient = provideHttpClient;
        }

        public async Task<List<BoundLock>> Handle(Interfaces.Requests.GetTapKeyLocsForAccountRequest message)
        {
            try
            {
                // If no account matches, this is null, and reading TapkeyOwnerId below throws into
                // the catch, giving an empty list.
                var account = Data.Gateways.StorageGateway.GetQueryable().Where(a => a.Database == message.Database).FirstOrDefault();

                // The client is created before the owner id is checked, so this call is made even
                // when the result ends up empty.
                var client = await TapKeyController.GetTapkeyClient(_configuration["TapkeyClientID"], _configuration["TapkeyClientSecret"], _provideHttpClient.GetClient(HttpClientType.TapKey));

                if (string.IsNullOrWhiteSpace(account.TapkeyOwnerId))
                {
                    return new List<BoundLock>();
                }

                var retVal = await TapKeyController.GetBoundLocks(client, account.TapkeyOwnerId);

                return retVal;
            }
            catch
            {
                // Any exception from configuration, the client or the lock lookup ends here, so
                // callers see the same empty list as for an account with no locks.
                return new List<BoundLock>();
            }
        }
    }
}
