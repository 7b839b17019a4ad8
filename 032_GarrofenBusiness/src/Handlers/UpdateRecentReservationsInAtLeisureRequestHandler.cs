/*
 * Retries every failed AtLeisure UpdateChannel entry whose RetryCount is at most 3, sends each
 * entry's date range for its accommodation, and records the outcome. Entries are loaded with
 * tracking, changed one by one, and saved together by one commit after the loop. Each failure
 * raises RetryCount, so once the count passes 3 this query no longer selects the entry.
 */
using System;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class UpdateRecentReservationsInAtLeisureRequestHandler :
        IHandleAsync<UpdateRecentReservationsInAtLeisureRequest>
    {
        private readonly ILog _logger;
        private readonly IUnitOfWork _unitOfWork;
        private readonly ISettingsController _settings;
        private readonly IAccommodationController _accommodationController;


        public UpdateRecentReservationsInAtLeisureRequestHandler(IUnitOfWork unitOfWork, ISettingsController settings, IAccommodationController controller)
        {
            _logger = LogManager.GetLogger(GetType());
            _unitOfWork = unitOfWork;
            _settings = settings;
            _accommodationController = controller;
        }

        public async Task Handle(UpdateRecentReservationsInAtLeisureRequest message)
        {
            var setting = _settings.GetSettings();

            // A fatal log is written when any entry has reached three retries. This runs before
            // the loop pushes that entry past the limit.
            if (_unitOfWork.UpdateChannels.AsNoTracking().Any(r =>
                    r.RetryCount == 3 && r.Channel == Garrofen.Data.Models.Channel.AtLeisure && r.Success == false))
            {
                _logger.Fatal("Allotments not updated to channelmanagers for AtLeisure for " + setting.CubilisEmail +
                              " in " + setting.Naam);
            }

            var channel = await _unitOfWork.UpdateChannels
                .FindWhere(r => r.Channel == Garrofen.Data.Models.Channel.AtLeisure && r.Success == false && r.RetryCount <= 3).ToListAsync();
            foreach (var r in channel)
            {
                // An entry at 3 is raised to 4 first, so after this pass it falls outside the
                // RetryCount <= 3 filter whatever the outcome. A failure then makes it 5.
                if (r.RetryCount == 3)
                {
                    r.RetryCount = 4;
                }

                // This uses the same date window as the single-entry handler. An entry with no
                // accommodation hits continue and skips the Update call.
                if (r.Until < DateTime.Now.AddYears(2).AddDays(-2) && r.Until > DateTime.Now)
                {
                    var a = _accommodationController.GetById(r.AccommodationId, false, true);
                    if (a == null)
                    {
                        continue;
                    }
                    _logger.Info(string.Format("Sent allotment to AtLeisure for {0} - {1} for {2}",r.UpdateType, r.UpdateID, setting.Naam));

                    try
                    {

                        if (Garrofen.ReserveringsProgramma.Controllers.AtLeisureBeheerController.SetAvailabilityForReservation(a,r.From, r.Until, false))
                        {
                            r.Success = true;
                            r.SendOn = DateTime.UtcNow;
                        }
                        else
                        {
                            r.Success = false;
                            r.RetryCount += 1;
                        }
                    }
                    catch (Exception e)
                    {
                        r.Success = false;
                        r.RetryCount += 1;
                        // The stored message is cut to at most 254 characters. For example, a
                        // 1000-character exception text keeps only its first 254.
                        r.Message = e.ToString().Substring(0, Math.Min(e.ToString().Length, 254));
                    }
                }
                else {
                    // Dates outside the window are marked successful without any call to
                    // AtLeisure.
                    r.Success = true;
                }

                _unitOfWork.UpdateChannels.Update(r);
            }

            // All changes made in the loop are saved in this single commit.
            await _unitOfWork.CommitAsync();
        }
    }
}
