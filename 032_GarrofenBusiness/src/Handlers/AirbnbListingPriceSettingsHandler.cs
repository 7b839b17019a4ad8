/*
 * Reads or updates the price settings of one Airbnb listing. It syncs the listing to storage,
 * loads the first Instelling row and passes it, the listing id, the settings and the
 * UpdateSettings flag to AirbnbController.AirbnbListingPriceSettings. It then returns the
 * ListingPriceSettings it yields. The callback persists any access token and expiry the controller
 * hands back onto the same row.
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
    public class AirbnbListingPriceSettingsHandler : IHandleAsync<AirbnbListingPriceSettings, ListingPriceSettings>
    {
        private readonly ILog _log;

        private readonly IUnitOfWork _UnitOfWork;
        private readonly ICacheClient _cacheClient;
        private readonly IAirbnbHelper _airbnbHelper;

        public AirbnbListingPriceSettingsHandler(IUnitOfWork unitOfWork, ICacheClient cacheClient,
            IAirbnbHelper airbnbHelper)
        {
            _UnitOfWork = unitOfWork;
            _cacheClient = cacheClient;
            _airbnbHelper = airbnbHelper;
        }

        public async Task<ListingPriceSettings> Handle(AirbnbListingPriceSettings message)
        {
            await _airbnbHelper.SyncToStorage(message.ListingId);
            Data.Models.Instelling setting = _UnitOfWork.Instelling.FindAll().FirstOrDefault();

            var settings = await AirbnbController.AirbnbListingPriceSettings(setting, message.ListingId, message.Settings, message.UpdateSettings, code =>
            {
                // The closure captures setting, so the row that was passed to the controller is
                // the one updated and committed.
                setting.AirbnbnTokenExpiresAtUtc = System.DateTimeOffset.FromUnixTimeSeconds(code.expires_at).UtcDateTime;
                setting.AirbnbAccesstoken = code.access_token;
                _UnitOfWork.Instelling.Update(setting);
                _UnitOfWork.Commit();
            }, _cacheClient);

            return settings;
        }
    }
}
