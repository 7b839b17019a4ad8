/*
 * Reads or updates the availability settings of one Airbnb listing. It first awaits
 * IAirbnbHelper.SyncToStorage for the listing and then loads the first Instelling row. It passes
 * that row, the listing id, the settings and the UpdateSettings flag to
 * AirbnbController.AirbnbListingAvailabilitySettings and returns the AvailabilitySetting it
 * yields. The callback stores any access token and expiry handed back onto the loaded row and
 * commits the unit of work.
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
    public class AirbnbListingAvailabilitySettingsHandler : IHandleAsync<AirbnbListingAvailabilitySettings, AvailabilitySetting>
    {
        private readonly ILog _log;

        private readonly IUnitOfWork _UnitOfWork;
        private readonly ICacheClient _cacheClient;
        private readonly IAirbnbHelper _airbnbHelper;

        public AirbnbListingAvailabilitySettingsHandler(IUnitOfWork unitOfWork,
            ICacheClient cacheClient,
            IAirbnbHelper airbnbHelper)
        {
            _UnitOfWork = unitOfWork;
            _cacheClient = cacheClient;
            _airbnbHelper = airbnbHelper;
        }

        public async Task<AvailabilitySetting> Handle(AirbnbListingAvailabilitySettings message)
        {
            await _airbnbHelper.SyncToStorage(message.ListingId);
            Data.Models.Instelling setting = _UnitOfWork.Instelling.FindAll().FirstOrDefault();

            var settings = await AirbnbController.AirbnbListingAvailabilitySettings(setting, message.ListingId, message.Settings, message.UpdateSettings,
                code =>
                {
                    // Converts Unix seconds to UTC; for example, expires_at 86400 gives one day
                    // after the epoch.
                    setting.AirbnbnTokenExpiresAtUtc = System.DateTimeOffset.FromUnixTimeSeconds(code.expires_at).UtcDateTime;
                    setting.AirbnbAccesstoken = code.access_token;
                    _UnitOfWork.Instelling.Update(setting);
                    _UnitOfWork.Commit();
                }, _cacheClient);

            return settings;
        }
    }
}
