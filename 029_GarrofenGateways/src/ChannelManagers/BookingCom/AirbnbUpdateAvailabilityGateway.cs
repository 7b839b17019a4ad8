/*
 * Pushes allotments to Airbnb through AirbnbController, reading credentials from the first
 * settings row and saving any token the controller hands back through a callback. The restriction
 * methods complete at once without doing any work. The unit of work serves both the settings read
 * and the callback's update and commit.
 */
using Garrofen.Airbnb;
using Garrofen.Gateways.Interfaces.ChannelManagers;
using Garrofen.Shared;
using ServiceStack;
using ServiceStack.Caching;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Gateways.ChannelManagers.BookingCom
{
    public class AirbnbUpdateAvailabilityGateway : IUpdateAvailabilityGateway
    {

        private readonly ILog _log;
        private readonly Data.Interfaces.IUnitOfWork _unitOfWork;
        private readonly ICacheClient _cacheClient;
        public AirbnbUpdateAvailabilityGateway(Data.Interfaces.IUnitOfWork unitOfWork, ICacheClient cacheClient)
        {
            _unitOfWork = unitOfWork;
            _cacheClient = cacheClient;
        }

        public Task ClearRestrictionsAsync(List<RestrictionBase> restrictions)
        {
            return Task.CompletedTask;
        }

        public Task SendAllotmentAsync(IEnumerable<AllotmentBase> allotments)
        {
            var settings = _unitOfWork.Instelling.FindAll().FirstOrDefault();

            // The callback receives an object carrying access_token and expires_at, writes both
            // onto the same settings instance that was passed in, and commits straight away.
            return AirbnbController.UpdateAvailability(settings, allotments, s =>
            {
                settings.AirbnbAccesstoken = s.access_token;
                // expires_at is Unix seconds converted to UTC, so for example 3600 becomes one
                // hour after the epoch.
                settings.AirbnbnTokenExpiresAtUtc = DateTimeOffset.FromUnixTimeSeconds((long)s.expires_at).UtcDateTime;

                _unitOfWork.Instelling.Update(settings);
                _unitOfWork.Commit(true);
            }, _cacheClient);
        }

        public Task SendRestrictionsAsync(IEnumerable<RestrictionBase> restrictions, bool isFullSync = false)
        {
            return Task.CompletedTask;
        }
    }
}
