/*
 * Pushes availability to the channel manager from today up to the last priced date, capped just
 * under two years ahead, and reports progress at 50% and 100% when a progress object is given.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using System;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;

namespace Garrofen.Business.Handlers
{
    public class UpdateAvailabilityNightlyCubilisRequestHandler: Garrofen.Messaging.Interfaces.IHandleAsync<UpdateAvailabilityNightlyCubilisRequest>
    {
        private readonly ServiceStack.Logging.ILog _logger;
        private readonly IUnitOfWork _unitOfWork;
        private readonly IManageChannelManager _manager;
        private readonly ISettingsController _settings;
        public UpdateAvailabilityNightlyCubilisRequestHandler(IManageChannelManager manager, ISettingsController settings, IUnitOfWork unitOfWork) 
        {
            this._unitOfWork = unitOfWork;
            this._manager = manager;
            this._settings = settings;
            _logger = ServiceStack.Logging.LogManager.GetLogger(GetType());
        }

        public async Task Handle(UpdateAvailabilityNightlyCubilisRequest message)
        {
            _logger.Info("UpdateAvailabilityNightlyCubilisRequestHandler", message);
            DateTime endDate = DateTime.Now.AddYears(1);
            // The end date becomes the latest Tot over all price periods, which replaces the
            // one-year default.
            endDate = await _unitOfWork.PrijsPeriode.AsNoTracking().MaxAsync(p => p.Tot);
            // If the latest period ends two years or more after today's date, the end is set to
            // one day short of two years from now. DateTime.Now keeps its time of day here.
            if(endDate >= DateTime.Now.Date.AddYears(2))
            {
                endDate = DateTime.Now.AddYears(2).AddDays(-1);
            }

            // Progress is optional, so both updates check it for null first.
            if (message.ReportProgress != null)
            {
                message.ReportProgress.CurrentState = "Bijwerken Cubilis beschikbaarheid";
                message.ReportProgress.PercentageDone = 50;
            }
            await _manager.SendAllotment(DateTime.Now.Date, endDate, true);

            if (message.ReportProgress != null)
            {
                message.ReportProgress.CurrentState = "Cubilis beschikbaarheid bijgewerkt";
                message.ReportProgress.PercentageDone = 100;
            }
        }
    }
}
