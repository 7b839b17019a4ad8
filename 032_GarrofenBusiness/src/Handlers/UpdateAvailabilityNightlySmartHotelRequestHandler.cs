/*
 * Sends availability to the channel manager for the SmartHOTEL link, but only when its password
 * and hotel code are set. The range runs from today to the last priced date, capped just under two
 * years ahead, and progress is reported at 50% and 100% when a progress object is given.
 */
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using System;
using System.Data.Entity;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Helpers;

namespace Garrofen.Business.Handlers
{
    public class UpdateAvailabilityNightlySmartHotelRequestHandler : Garrofen.Messaging.Interfaces.IHandleAsync<UpdateAvailabilityNightlySmartHotelRequest>
    {
        private readonly ServiceStack.Logging.ILog _logger;
        private readonly IManageChannelManager _manager;
        private readonly ISettingsController _settings;
        protected readonly IUnitOfWork _unitOfWork;

        public UpdateAvailabilityNightlySmartHotelRequestHandler(IManageChannelManager manager, ISettingsController settings, IUnitOfWork unitOfWork)
        {
            this._manager = manager;
            this._logger = ServiceStack.Logging.LogManager.GetLogger(GetType());
            this._settings = settings;
            this._unitOfWork = unitOfWork;
        }

        public async Task Handle(UpdateAvailabilityNightlySmartHotelRequest message)
        {
            _logger.Info("UpdateAvailabilityNightlySmartHotelRequestHandler", message);
            DateTime endDate = DateTime.Now.AddYears(1);
            InstellingBase settings = _settings.GetSettings();
            // Returns before any database query or send when either credential is blank or
            // whitespace.
            if (string.IsNullOrWhiteSpace(settings.SmartHotelPassword) || string.IsNullOrWhiteSpace(settings.SmartHotelHotelCode))
            {
                return;
            }

            // The end date is the latest Tot among all price periods, read without tracking, and
            // it replaces the one-year default.
            endDate = await _unitOfWork.PrijsPeriode.AsNoTracking().MaxAsync(p => p.Tot);
            // When the latest period reaches two years past today or beyond, the end becomes
            // midnight of the day before the two-year mark. Unlike the Cubilis handler, .Date
            // drops the time of day.
            if (endDate >= DateTime.Now.Date.AddYears(2))
            {
                endDate = DateTime.Now.AddYears(2).AddDays(-1).Date;
            }

            if (message.ReportProgress != null)
            {
                message.ReportProgress.CurrentState = "Bijwerken SmartHOTEL";
                message.ReportProgress.PercentageDone = 50;
            }
            // The range starts at midnight today, and the end is either the stored Tot or the
            // capped date.
            await _manager.SendAllotment(DateTime.Now.Date, endDate, true);

            if (message.ReportProgress != null)
            {
                message.ReportProgress.CurrentState = "SmartHOTEL beschikbaarheid bijgewerkt";
                message.ReportProgress.PercentageDone = 100;
            }
        }
    }
}
