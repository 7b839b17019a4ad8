/*
 * Connects one Airbnb listing to the channel and chooses whether it goes online. After the listing
 * is synced to storage and the first Instelling row is loaded, it finds the accommodations whose
 * Airbnb channel setting holds this listing id. It then checks whether any of them is
 * OnlineBeschikbaar. That flag and a sync type picked from Syncall go to
 * AirbnbController.ConnectListing, whose boolean result is returned.
 */
using Garrofen.Airbnb;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using LinqKit;
using ServiceStack;
using ServiceStack.Caching;
using ServiceStack.Logging;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers
{
    public class ConnectAirbnbListingHandler : IHandleAsync<ConnectAirbnbListing, bool>
    {
        private readonly ILog _log;

        private readonly IUnitOfWork _UnitOfWork;
        private readonly IAirbnbHelper _airbnbHelper;
        private readonly ICacheClient _cacheClient;

        public ConnectAirbnbListingHandler(IUnitOfWork unitOfWork, ICacheClient cacheClient,
            IAirbnbHelper airbnbHelper)
        {
            _cacheClient = cacheClient;
            _UnitOfWork = unitOfWork;
            _airbnbHelper = airbnbHelper;
        }

        public async Task<bool> Handle(ConnectAirbnbListing message)
        {
            await _airbnbHelper.SyncToStorage(message.ListingId);
            Data.Models.Instelling setting = _UnitOfWork.Instelling.FindAll().FirstOrDefault();

            // Identifiers are stored as strings, so ListingId is compared through ToString; the
            // query yields accommodation ids, not rows.
            var accs = _UnitOfWork.AccommodatieChannelSetting.FindWhere(a => a.ChannelType == (int)ChannelType.Airbnb
            && a.ChannelAccommodatieIdentifier == message.ListingId.ToString()).Select(a => a.AccommodatieID);

            // True when at least one matching accommodation is OnlineBeschikbaar; with no matching
            // channel setting the id list is empty and this is false.
            var online = _UnitOfWork.Accommodatie.FindWhere(a => accs.Contains(a.ID) && a.OnlineBeschikbaar == true).Any();

            // Syncall true gives sync_all, and false gives sync_rates_and_availability.
            string type = (message.Syncall ? "sync_all" : "sync_rates_and_availability");
            var result = await AirbnbController.ConnectListing(setting, online, message.ListingId,
                code =>
                {
                    setting.AirbnbnTokenExpiresAtUtc = System.DateTimeOffset.FromUnixTimeSeconds(code.expires_at).UtcDateTime;
                    setting.AirbnbAccesstoken = code.access_token;
                    _UnitOfWork.Instelling.Update(setting);
                    _UnitOfWork.Commit();
                }, _cacheClient, type);
            return result;
        }
    }
}
