/*
 * Reads or updates the booking settings of one Airbnb listing and returns the
 * ListingBookingSettings from AirbnbController.AirbnbListingBookingSettings. The listing is synced
 * to storage first, and then the first Instelling row, the listing id, the settings and the
 * UpdateSettings flag are passed on. The token callback copies a handed-back access token and its
 * Unix-seconds expiry onto that row and commits.
 */
using Garrofen.Airbnb;
using Garrofen.Airbnb.Models;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using ServiceStack;
using ServiceStack.Caching;
using ServiceStack.Logging;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers
{
    public class AirbnbListingBookingSettingsHandler : IHandleAsync<AirbnbListingBookingSettings, ListingBookingSettings>
    {
        private readonly ILog _log;

        private readonly IUnitOfWork _UnitOfWork;
        private readonly ICacheClient _cacheClient;
        private readonly IAirbnbHelper _airbnbHelper;

        public AirbnbListingBookingSettingsHandler(IUnitOfWork unitOfWork,
            ICacheClient cacheClient,
            IAirbnbHelper airbnbHelper)
        {
            _UnitOfWork = unitOfWork;
            _cacheClient = cacheClient;
            _airbnbHelper = airbnbHelper;
        }

        public async Task<ListingBookingSettings> Handle(AirbnbListingBookingSettings message)
        {
            // The sync is awaited, so it finishes before the settings row is read and before the
            // Airbnb call starts.
            await _airbnbHelper.SyncToStorage(message.ListingId);
            Data.Models.Instelling setting = _UnitOfWork.Instelling.FindAll().FirstOrDefault();

            var settings = await AirbnbController.AirbnbListingBookingSettings(setting, message.ListingId, message.Settings, message.UpdateSettings,
                code =>
                {
                    setting.AirbnbnTokenExpiresAtUtc = System.DateTimeOffset.FromUnixTimeSeconds(code.expires_at).UtcDateTime;
                    setting.AirbnbAccesstoken = code.access_token;
                    _UnitOfWork.Instelling.Update(setting);
                    // The commit runs inside the callback, before Handle returns the settings, so
                    // the new token is saved even if the caller ignores the result.
                    _UnitOfWork.Commit();
                }, _cacheClient);
            return settings;
        }
    }
}
