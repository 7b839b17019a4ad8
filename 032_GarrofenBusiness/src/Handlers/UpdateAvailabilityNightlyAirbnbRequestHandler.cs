/*
 * Runs the nightly Airbnb availability update for the current database. It returns early when no
 * Airbnb channel setting has an identifier. Otherwise it reads the ImportTor account for this
 * database from table storage and compares the listing codes saved there with the current distinct
 * identifiers. Dropped listings are disconnected, new ones are connected, and the code list is
 * written back only on change. Finally IUpdateAvailabilityHelper updates Airbnb availability.
 */
using Garrofen.Airbnb;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Gateways.Interfaces.StorageTable;
using Garrofen.Messaging.Interfaces;
using LinqKit;
using ServiceStack;
using ServiceStack.Caching;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers
{
    public class UpdateAvailabilityNightlyAirbnbRequestHandler : IHandleAsync<UpdateAvailabilityNightlyAirbnbRequest>
    {
        private readonly ILog _logger;
        private readonly IUpdateAvailabilityHelper _updateAvailabilityHelper;
        private readonly IUnitOfWork _unitOfWork;
        private readonly IStorageTableGateway _gateway;
        private readonly ICacheClient _cacheClient;

        public UpdateAvailabilityNightlyAirbnbRequestHandler(
            IUpdateAvailabilityHelper updateAvailabilityHelper,
            IUnitOfWork unitOfWork,
            IStorageTableGatewayProvider provider, ICacheClient cacheClient)
        {
            _logger = LogManager.GetLogger(GetType());
            _unitOfWork = unitOfWork;
            _updateAvailabilityHelper = updateAvailabilityHelper;
            _cacheClient = cacheClient;
            // The gateway is bound to the Account table once, so every Handle call reads and
            // writes account entities.
            _gateway = provider.GetGateway(StorageTableGatewayType.Account);
        }

        public async Task Handle(UpdateAvailabilityNightlyAirbnbRequest message)
        {
            _logger.Info(nameof(UpdateAvailabilityNightlyAirbnbRequest), message);

            // With no Airbnb setting that has a non-null, non-empty identifier, nothing is
            // disconnected, saved or updated.
            if (!_unitOfWork.AccommodatieChannelSetting.AsNoTracking().Any(x => x.ChannelType == (int)Data.Models.ChannelType.Airbnb && x.ChannelAccommodatieIdentifier != "" && x.ChannelAccommodatieIdentifier != null))
            {
                return;
            }

            //get online account for import tor to acces correct database and update airbnb codes
            var account = _gateway.GetAll<Gateways.Account.AccountEntityAzureStorage>().Where(a => a.Database == _unitOfWork.DatabaseName && a.ImportTor).FirstOrDefault();
            if (account == null)
            {
                // A missing account throws, because the saved code list is needed to tell which
                // listings changed.
                throw new InvalidOperationException("Geen online account of import channel setting voor database " + _unitOfWork.DatabaseName);
            }
            // AirbnbCodes is comma-separated; "1,2" gives ["1","2"], and a null or blank value
            // gives an empty array.
            string[] oldCodes = string.IsNullOrWhiteSpace(account.AirbnbCodes) ? new string[0] : account.AirbnbCodes.Split(',');

            string[] airbnbChannelCodes = _unitOfWork.AccommodatieChannelSetting.AsNoTracking().Where(x => x.ChannelType == (int)Data.Models.ChannelType.Airbnb && x.ChannelAccommodatieIdentifier != "" && x.ChannelAccommodatieIdentifier != null)
                .Select(c => c.ChannelAccommodatieIdentifier).Distinct().ToArray();

            // This only changes the in-memory entity; it is saved further down, and only if some
            // listing was connected or disconnected.
            account.AirbnbCodes = string.Join(",", airbnbChannelCodes);


            var settings = _unitOfWork.Instelling.FindAll().FirstOrDefault();
            // Except is a set difference: old codes 1,2,3 and current codes 2,3,4 give disconnect
            // [1] and connect [4].
            List<string> listingsDisconnect = oldCodes.Except(airbnbChannelCodes).ToList();
            foreach (var item in listingsDisconnect)
            {
                // Each dropped code is sent with online false; the calls run one after another.
                await AirbnbController.ConnectListing(settings, false, item,
                    code =>
                    {
                        settings.AirbnbnTokenExpiresAtUtc = System.DateTimeOffset.FromUnixTimeSeconds(code.expires_at).UtcDateTime;
                        settings.AirbnbAccesstoken = code.access_token;
                        _unitOfWork.Instelling.Update(settings);
                        _unitOfWork.Commit();
                    }, _cacheClient, "sync_rates_and_availability");
            }

            List<string> listingsConnect = airbnbChannelCodes.Except(oldCodes).ToList();
            foreach (var item in listingsConnect)
            {
                // New codes are connected with online true, whatever each accommodation's
                // OnlineBeschikbaar flag is.
                await AirbnbController.ConnectListing(settings, true, item,
                    code =>
                    {
                        settings.AirbnbnTokenExpiresAtUtc = System.DateTimeOffset.FromUnixTimeSeconds(code.expires_at).UtcDateTime;
                        settings.AirbnbAccesstoken = code.access_token;
                        _unitOfWork.Instelling.Update(settings);
                        _unitOfWork.Commit();
                    }, _cacheClient, "sync_rates_and_availability");
            }

            // Skips the storage write when old and new codes form the same set, even if their
            // order differs.
            if (listingsDisconnect.Any() || listingsConnect.Any())
            {
                await _gateway.UpdateItemAsync(account);
            }

            // Availability is pushed on every run that gets past the early return, whether or not
            // any listings changed.
            await _updateAvailabilityHelper.UpdateAvailability(Garrofen.Data.Models.ChannelType.Airbnb);
        }
    }
}
