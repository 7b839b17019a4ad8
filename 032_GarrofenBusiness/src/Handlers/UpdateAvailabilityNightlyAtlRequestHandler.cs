/*
 * Pushes unavailability to AtLeisureBeheerController for each non-deleted accommodation with an
 * ATL code. The window runs from now to the latest price period end, capped just under two years
 * ahead. Booked periods for all these accommodations come from one dispatched request and are
 * filtered per accommodation inside the loop. Failures are collected and thrown together at the
 * end, and progress is reported as the loop runs.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using ServiceStack;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class UpdateAvailabilityNightlyAtlRequestHandler : IHandleAsync<UpdateAvailabilityNightlyAtlRequest>
    {
        private readonly ILog _logger;
        private readonly IUnitOfWork _unitOfWork;
        private readonly IDispatcher _dispatchController;
        private readonly ISettingsController _settings;

        public UpdateAvailabilityNightlyAtlRequestHandler(IUnitOfWork unitOfWork, IDispatcher dispatchController, ISettingsController settings)
        {
            _settings = settings;
            _dispatchController = dispatchController;
            _unitOfWork = unitOfWork;
            _logger = LogManager.GetLogger(GetType());
        }

        public async Task Handle(UpdateAvailabilityNightlyAtlRequest message)
        {
            _logger.Info("UpdateAvailabilityNightlyAtlRequest", message);

            var startDate = DateTime.Now;
            var totEnMet = DateTime.Now.AddYears(1);

            // The window end is the latest Tot across all price periods; the next lines cap it at
            // one day short of two years from now.
            totEnMet = await _unitOfWork.PrijsPeriode.AsNoTracking().MaxAsync(p => p.Tot);
            if (totEnMet > DateTime.Now.AddYears(2).AddDays(-1))
                totEnMet = DateTime.Now.AddYears(2).AddDays(-1);

            var reporter = message.ReportProgress;

            // Only accommodations whose ATLCode is neither null nor empty and whose IsDeleted is
            // null are synchronised.
            var accommodaties = await _unitOfWork.Accommodatie.AsNoTracking().Where(a => a.ATLCode != null && a.ATLCode != string.Empty && a.IsDeleted == null).ToListAsync();

            int number = 0;
            // One request covers every selected accommodation, so the loop filters this shared
            // list by ObjectId instead of querying once per accommodation.
            var bookedPeriods = await _dispatchController.DispatchWithResultAsync(
                new GetBookedPeriodsRequest
                {
                    ConcatPeriods = true,
                    From = DateTime.Now,
                    Until = totEnMet,
                    ObjectIds = accommodaties.Select(a => a.ID).ToArray()
                });

            var errors = new List<Exception>();
            foreach (var accommodatie in accommodaties)
            {
                number++;
                try
                {
                    _logger.Info("sync: " + accommodatie.ATLCode);
                    _logger.Debug("periods: " + bookedPeriods.Where(b => b.ObjectId == accommodatie.ID).ToList().ToJson());
                    Retry.Do(() => { AtLeisureBeheerController.SetUnAvailability(accommodatie, bookedPeriods.Where(b => b.ObjectId == accommodatie.ID).ToList(), DateTime.Now, totEnMet, _logger); },
                        TimeSpan.FromSeconds(5), 3);
                }
                catch (Exception e)
                {
                    // Once Retry.Do gives up, the exception is stored rather than rethrown, so the
                    // remaining accommodations are still processed.
                    errors.Add(e);
                }

                if (reporter != null)
                {
                    // Number is divided by one hundredth of the count: with 12 accommodations and
                    // number 3, that gives 3 / 0.12 = 25. The count cannot be zero inside the
                    // loop.
                    reporter.PercentageDone = (int)((decimal)number / ((decimal)accommodaties.Count / 100)); 
                    reporter.CurrentState = "Accommodaties met Atlcode " + accommodatie.ATLCode + " bijwerken.";
                }
            }

            // If any accommodation failed, the exception is thrown here and the final 100% state
            // below is never set.
            if (errors.Any())
            {
                throw new AggregateException("Fouten opgetreden bij het bijwerken van de voorraad", errors);
            }

            if (reporter != null)
            {
                reporter.PercentageDone = 100;
                reporter.CurrentState = "AtLeisure beschikbaarheid bijgewerkt";
            }
        }
    }
}
