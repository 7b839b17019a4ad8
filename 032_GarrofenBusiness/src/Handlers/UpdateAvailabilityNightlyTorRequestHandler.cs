/*
 * Pushes a full allotment refresh to the Tor channel for each distinct Tor code in one pass. It
 * finds the latest price period end and caps it at today plus two years minus one day. It then
 * groups online, undeleted accommodations that have a non-empty Tor code and calls the channel
 * helper once per group, passing the group's first accommodation as both ids. After every tenth
 * call it pauses briefly, and it updates an optional progress reporter, ending at 100.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference;
using Garrofen.Shared;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers
{
    public class UpdateAvailabilityNightlyTorRequestHandler : IHandleAsync<UpdateAvailabilityNightlyTorRequest>
    {
        readonly ILog _logger;
        readonly IUnitOfWork _unitOfWork;
        readonly IAccommodationController _accommodationController;
        readonly ISettingsController _settings;
        readonly IChannelCorrectionHelper _channelCorrectionHelper;
        readonly IUpdateChannelsHelper _updateChannelsHelper;

        public UpdateAvailabilityNightlyTorRequestHandler(
            IUnitOfWork unitOfWork,
            IAccommodationController accommodationController,
            ISettingsController settings,
            IChannelCorrectionHelper channelCorrectionHelper,
            IUpdateChannelsHelper updateChannelsHelper)
        {
            _settings = settings;
            _channelCorrectionHelper = channelCorrectionHelper;
            _accommodationController = accommodationController;
            _unitOfWork = unitOfWork;
            _logger = LogManager.GetLogger(GetType());
            _updateChannelsHelper = updateChannelsHelper;

        }
        public async Task Handle(UpdateAvailabilityNightlyTorRequest message)
        {
            _logger.Info("UpdateAvailabilityNightlyTorRequest", message);
            DateTime totEnMet = DateTime.Now.AddYears(1);
            // The horizon is the latest Tot over all price periods, so availability goes out as
            // far as prices exist, but never past today plus two years minus one day.
            totEnMet = await _unitOfWork.PrijsPeriode.AsNoTracking().MaxAsync(p => p.Tot);
            if (totEnMet > DateTime.Now.AddYears(2).AddDays(-1))
                totEnMet = DateTime.Now.AddYears(2).AddDays(-1);
            IReportProgress reporter = message.ReportProgress;
            Dictionary<string, List<Accommodatie>> accommodaties =
                await _unitOfWork.Accommodatie.AsNoTracking().Where(a => a.TorCode != null && a.OnlineBeschikbaar && a.TorCode != string.Empty && a.IsDeleted == null)
                    .GroupBy(a => a.TorCode)
                    .ToDictionaryAsync(g => g.Key, g => g.ToList());
            int number = 0;
            // Spreads a ten-minute budget over the groups; the pause after every tenth group is
            // the smaller of this and one second. With 300 groups this is 2000 ms, so the pause is
            // 1000 ms; with 1200 groups it is 500 ms.
            int maxdelayTimePerIteration = accommodaties.Count > 0 ? 600000 / accommodaties.Count : 600000;
            int defaultDelaytime = 1000;
            foreach (var item in accommodaties)
            {
                number++;
                // Only the first accommodation of each Tor code group is passed, so other
                // accommodations sharing that code get no call of their own.
                await _updateChannelsHelper.UpdateAvailabilityAsync(DateTime.Now, totEnMet, item.Value.First().ID, item.Value.First().ID, UpdateType.AllotmentFull);
                if (number % 10 == 0)
                {
                    await Task.Delay(Math.Min(maxdelayTimePerIteration, defaultDelaytime));
                }
                if (reporter != null)
                {
                    // One percent of the group count. With 250 groups this is 2.5, so after the
                    // 50th group the reporter shows 20.
                    decimal acc100 = accommodaties.Count / (decimal)100;
                    reporter.PercentageDone = (int)(number / acc100);
                    reporter.CurrentState = $"Accommodaties met Torcode {item.Key} bijwerken.";
                }
            }
            if (reporter != null)
            {
                reporter.PercentageDone = 100;
                reporter.CurrentState = $"Tor beschikbaarheid bijgewerkt";
            }
        }
    }
}
