/*
 * Marks every accommodation held by a checked-in reservation as dirty by setting its header color.
 * It then asks an external Facility2 gateway about each dirty accommodation that is no longer
 * held. Handle reads the first settings row and stops early when credentials are blank. It then
 * builds a notify list keyed by each accommodation's Code, adding the next arrival date and a
 * confidentiality flag when an upcoming reservation exists. Accommodations that the gateway
 * reports with TaskCompleted get the clean color, and one Commit at the end saves all color
 * changes.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Gateways;
using Garrofen.Gateways.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.Shared;
using Microsoft.Extensions.Configuration;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class SyncFacility2Handler : IHandleAsync<SyncFacility2Request>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly IFacility2Gateway _facility2Gateway;

        private readonly ILog _logger;

        private readonly ISettingsController _settings;
        private readonly IConfiguration _configuration;

        /// <summary>
        /// These ARGB integers are written into ColorHeader, and the stored color itself is the
        /// dirty or clean state that the later queries filter on.
        /// </summary>
        private int DirtyObject = Color.IndianRed.ToArgb();
        private int CleanObject = Color.MediumSeaGreen.ToArgb();

        public SyncFacility2Handler(IUnitOfWork unitOfWork, IFacility2Gateway facility2Gateway, ISettingsController settings, IConfiguration configuration)
        {
            _unitOfWork = unitOfWork;
            _configuration = configuration;
            _facility2Gateway = facility2Gateway;
            _logger = LogManager.GetLogger(GetType());
            _settings = settings;
        }

        public async Task Handle(SyncFacility2Request message)
        {
            // Only the first settings row is used, and a blank username or password ends the run
            // before any data is changed.
            var instelling = _unitOfWork.Instelling.AsNoTracking().FirstOrDefault();

            if (string.IsNullOrWhiteSpace(instelling.Facility2Username) || string.IsNullOrWhiteSpace(instelling.Facility2Password)) return;

            _logger.Info("SyncFacility2Handler has run");

            TimeZoneInfo timeZoneInfo;
            // The zone falls back to W. Europe Standard Time when none is configured; now is local
            // time in that zone and bounds the upcoming-arrival search.
            if (!string.IsNullOrWhiteSpace(_settings.GetSettingsOnline().TijdZone))
            {
                timeZoneInfo = TimeZoneInfo.FindSystemTimeZoneById(_settings.GetSettingsOnline().TijdZone);
            }
            else
            {
                timeZoneInfo = TimeZoneInfo.FindSystemTimeZoneById("W. Europe Standard Time");
            }
            var now = TimeZoneInfo.ConvertTimeFromUtc(DateTime.UtcNow, timeZoneInfo);

            // An accommodation counts as occupied only if a non-deleted, checked-in reservation in
            // one of these statuses has a line referencing it; Distinct leaves one ID per
            // accommodation.
            var statussen = new[] { 0, 1, 2, 16};
            var checkedInAccommodations = _unitOfWork.ReserveringRegel.FindAll().Join(_unitOfWork.Reservering.FindAll(),
                    rr => rr.Reservering,
                    r => r.ID,
                    (rr, r) => new {rr, r})
                .Where(cz => cz.r.IsDeleted == null && cz.r.Ingechecked == true && cz.rr.Accommodatie != null && statussen.Contains(cz.r.Status))
                .Select(cz => cz.rr.Accommodatie).Distinct().ToList();

            // Rows already carrying the dirty color are skipped, so only real color changes are
            // queued for update.
            var accommodatiesToClean = _unitOfWork.Accommodatie.AsNoTracking().Where(a => checkedInAccommodations.Contains(a.ID) && a.IsDeleted == null && a.ColorHeader != DirtyObject && a.Code != null).ToList();
            
            foreach (var accommodatie in accommodatiesToClean)
            {
                accommodatie.ColorHeader = DirtyObject;
                _unitOfWork.Accommodatie.Update(accommodatie);
            }

            // Dirty accommodations that are no longer occupied are the ones reported to the
            // gateway; those just marked dirty above stay excluded because they are occupied.
            var accommodatiesToBeCleaned = _unitOfWork.Accommodatie.FindAll().Where(a => a.IsDeleted == null && a.ColorHeader == DirtyObject && a.Code != null && !checkedInAccommodations.Contains(a.ID)).ToList();

            var accommodatiesDictionary = new Dictionary<int, ReserveringenView>();

            foreach (var objectToClean in accommodatiesToBeCleaned)
            {
                // The earliest arrival at or after now wins; with arrivals yesterday, in 3 days
                // and in 10 days, the 3-day one is chosen, and an accommodation with none gets no
                // dictionary entry.
                var reservations = _unitOfWork.ReserveringenView.AsNoTracking().Where(r => r.Aankomstdatum >= now && r.Accommodatie == objectToClean.ID);

                var ra = reservations.OrderBy(r => r.Aankomstdatum).FirstOrDefault();

                if (ra != null)
                {
                    accommodatiesDictionary.Add(objectToClean.ID, ra);
                }
            }

            // A null token throws before Commit, so the dirty marks queued above are not saved in
            // that run.
            var accessToken = await _facility2Gateway.Authorize(instelling.Facility2Username, Cryptography.Decrypt(instelling.Facility2Password, null));

            if (accessToken == null)
            {
                throw new UnauthorizedAccessException($"Facility2 access token was not granted, username and password might be incorrect for {instelling.Naam}");
            }

            var notifyList = new List<NotifyList>();

            foreach (var accommodatie in accommodatiesToBeCleaned)
            {
                // Without an upcoming reservation only Building_id is sent; Confidential is true
                // when that guest's KlantType is 1.
                if (accommodatiesDictionary.ContainsKey(accommodatie.ID))
                {
                    notifyList.Add(new NotifyList()
                    {
                        Building_id = accommodatie.Code.ToString(),
                        Confidential = accommodatiesDictionary[accommodatie.ID].KlantType == 1,
                        NextBookingDate = accommodatiesDictionary[accommodatie.ID].Aankomstdatum,
                    });
                }
                else
                {
                    notifyList.Add(new NotifyList()
                    {
                        Building_id = accommodatie.Code.ToString(),
                    });
                }
            }

            var notificationResult = await _facility2Gateway.CheckNotificationStatus(new NotificationRequest("Garrofen", _configuration["Facility2SecretKey"], notifyList), accessToken);

            foreach (var building in notificationResult.Response.Result.Data)
            {
                // Results are matched by comparing the accommodation Code's string form with
                // Building_id; unmatched IDs and incomplete tasks leave the color unchanged.
                var accommodatie = accommodatiesToBeCleaned.Where(a => a.Code.Value.ToString() == building.Building_id).FirstOrDefault();
                if (accommodatie != null && building.TaskCompleted)
                {
                    accommodatie.ColorHeader = CleanObject;
                    _unitOfWork.Accommodatie.Update(accommodatie);
                }
                
            }

            // One commit stores both the dirty and the clean color updates together.
            _unitOfWork.Commit();
        }
    }
}
