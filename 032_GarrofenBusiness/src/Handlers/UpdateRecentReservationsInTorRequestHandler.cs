/*
 * Retries pending Tor availability updates, stored under the Travelbase channel, and saves each
 * outcome in one commit. It logs a fatal message when an unsent record has reached three retries,
 * then loads unsent records with at most three retries. For records whose end falls in the
 * accepted window, it reads the accommodation's availability and passes it straight to the Tor
 * controller, together with the channel correction helper and the logger. Success stamps SendOn; a
 * false result or an exception raises RetryCount.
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
using ServiceStack;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers
{
    public class UpdateRecentReservationsInTorRequestHandler : IHandleAsync<UpdateRecentReservationsInTorRequest>
    {
        readonly ILog _logger;
        readonly IUnitOfWork _unitOfWork;
        readonly ISettingsController _settings;
        readonly IAccommodationController _accommodationController;
        readonly IChannelCorrectionHelper _channelCorrectionHelper;

        public UpdateRecentReservationsInTorRequestHandler(
            IUnitOfWork unitOfWork,
            ISettingsController settings,
            IAccommodationController controller,
            IChannelCorrectionHelper channelCorrectionHelper)
        {
            _logger = LogManager.GetLogger(GetType());
            _unitOfWork = unitOfWork;
            _settings = settings;
            _accommodationController = controller;
            _channelCorrectionHelper = channelCorrectionHelper;
        }

        public async Task Handle(UpdateRecentReservationsInTorRequest message)
        {
            InstellingBase setting = _settings.GetSettings();
            // This check runs before the retry bump below, so each record at three retries
            // triggers the log in the run that makes its final attempt.
            if (await _unitOfWork.UpdateChannels.AsNoTracking().AnyAsync(r => r.RetryCount == 3 && r.Channel == Channel.Travelbase && r.Success == false))
            {
                _logger.Fatal($"Allotments not updated to channelmanagers for TOR for {setting.CubilisEmail} in {setting.Naam}");
            }
            List<UpdateChannels> updatechannels = await _unitOfWork.UpdateChannels.FindWhere(r => r.Channel == Channel.Travelbase && r.Success == false && r.RetryCount <= 3).ToListAsync();
            foreach (UpdateChannels updateChannel in updatechannels)
            {
                // Four before the final try, five if it fails: either way the record leaves the
                // RetryCount <= 3 selection after this run.
                if (updateChannel.RetryCount == 3)
                {
                    updateChannel.RetryCount = 4;
                }
                // Only records whose Until lies after now and before today plus two years minus
                // two days are sent. Any other record, including ranges already past, is marked
                // successful without a send.
                if (updateChannel.Until < DateTime.Now.AddYears(2).AddDays(-2) && updateChannel.Until > DateTime.Now)
                {
                    Accommodatie acc =  _accommodationController.GetById(updateChannel.AccommodationId, false, true);
                    if (acc == null)
                    {
                        // An unknown accommodation skips the rest of the loop body, so Success
                        // stays false and Update is not called for this record.
                        continue;
                    }
                    List<Beschikbaarheid> bzlijst = ReserveringLijstController.GetBeschikbaarheid(acc, updateChannel.From, updateChannel.Until.AddDays(1), _unitOfWork);
                    // An empty availability list counts as done, without a SendOn time.
                    if (bzlijst.Count > 0)
                    {
                        string ping = bzlijst.ToJson();
                        _logger.Info($"Sent allotment to TOR for {updateChannel.UpdateType} - {updateChannel.UpdateID} for {setting.Naam}: {ping}");
                        try
                        {
                            // The update is bounded by From and Until plus one day, the same range
                            // the availability was read for.
                            if (TorBeheerController.BezettingBijwerken(acc, bzlijst, updateChannel.From, updateChannel.Until.AddDays(1), _accommodationController, _unitOfWork, _logger, _channelCorrectionHelper))
                            {
                                updateChannel.Success = true;
                                updateChannel.SendOn = DateTime.UtcNow;
                            }
                            else
                            {
                                updateChannel.Success = false;
                                updateChannel.RetryCount++;
                            }
                        }
                        catch (Exception ex)
                        {
                            updateChannel.Success = false;
                            updateChannel.RetryCount++;
                            // Exception text is kept to at most 254 characters.
                            updateChannel.Message = ex.ToString().Substring(0, Math.Min(254, ex.ToString().Length));
                        }
                    }
                    else
                    {
                        updateChannel.Success = true;
                    }
                }
                else
                {
                    updateChannel.Success = true;
                }
                _unitOfWork.UpdateChannels.Update(updateChannel);
            }
            await _unitOfWork.CommitAsync();
        }
    }
}
