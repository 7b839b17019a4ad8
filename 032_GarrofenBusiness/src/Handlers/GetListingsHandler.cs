/*
 * Fetches Airbnb listings through AirbnbController.GetListings and returns the list. It uses the
 * first Instelling row and the message's optional listing id and limit. The callback persists any
 * access token and expiry that the controller hands back onto that row.
 */
using Garrofen.Airbnb;
using Garrofen.Airbnb.Models;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using ServiceStack;
using ServiceStack.Caching;
using ServiceStack.Logging;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers
{
    public class GetListingsHandler : IHandleAsync<GetAirbnbListings, List<AirbnbListing>>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;
        private readonly ICacheClient _cacheClient;
        public GetListingsHandler(IUnitOfWork unitOfWork, ICacheClient cacheClient)
        {
            _UnitOfWork = unitOfWork;
            _cacheClient = cacheClient;
        }

        public async Task<List<AirbnbListing>> Handle(GetAirbnbListings message)
        {
            Data.Models.Instelling setting = _UnitOfWork.Instelling.FindAll().FirstOrDefault();

            string listingId = null;
            // A null, empty or whitespace ListingId leaves listingId null, so blank input such as
            // two spaces is passed on as null rather than as text.
            if (!string.IsNullOrWhiteSpace(message.ListingId))
            {
                listingId = message.ListingId;
            }

            // Limit is passed through unchanged; any default or bound on it lies with the
            // controller.
            var listings = await AirbnbController.GetListings(setting, listingId, message.Limit,
                code =>
                {
                    setting.AirbnbnTokenExpiresAtUtc = System.DateTimeOffset.FromUnixTimeSeconds(code.expires_at).UtcDateTime;
                    setting.AirbnbAccesstoken = code.access_token;
                    _UnitOfWork.Instelling.Update(setting);
                    _UnitOfWork.Commit();
                }, _cacheClient);
            return listings;
        }
    }
}
