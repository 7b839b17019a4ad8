/*
 * Retries pending Cubilis allotment updates recorded in the update-channel table and writes each
 * outcome back in one commit. It first logs a fatal message if any unsent Cubilis record has
 * reached three retries, then loads every unsent record with at most three retries. For each
 * record it reads the accommodation's availability, converts it to Cubilis allotments and sends
 * them. Success sets Success and SendOn; failure raises RetryCount. All records are marked for
 * update and committed together at the end.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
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
    public class UpdateRecentReservationsInCubilisRequestHandler : IHandleAsync<UpdateRecentReservationsInCubilisRequest>
    {
        readonly ILog _logger;
        readonly IUnitOfWork _unitOfWork;
        readonly ISettingsController _settings;
        readonly IAccommodationController _accommodationController;

        public UpdateRecentReservationsInCubilisRequestHandler(
             IUnitOfWork unitOfWork,
                ISettingsController settings,
                IAccommodationController controller)
        {
            _logger = LogManager.GetLogger(GetType());
            _unitOfWork = unitOfWork;
            _settings = settings;
            _accommodationController = controller;
        }

        public async Task Handle(UpdateRecentReservationsInCubilisRequest message)
        {
            InstellingBase setting = _settings.GetSettings();
            // This check runs before the retry bump below, so a record shows up here in the run
            // where it gets its last attempt.
            if (await _unitOfWork.UpdateChannels.AsNoTracking().AnyAsync(r => r.RetryCount == 3 && r.Channel == Channel.Cubilis && r.Success == false))
            {
                _logger.Fatal($"Allotments not updated to channelmanagers for Cubilis for {setting.CubilisEmail} in {setting.Naam}");
            }
            List<UpdateChannels> updatechannels = await _unitOfWork.UpdateChannels.FindWhere(r => r.Channel == Channel.Cubilis && r.Success == false && r.RetryCount <= 3).ToListAsync();
            foreach (UpdateChannels updateChannel in updatechannels)
            {
                // A record at three jumps to four before its last attempt, so it drops out of the
                // RetryCount <= 3 filter whatever happens. A record that keeps failing goes 0 to
                // 1, 1 to 2, 2 to 3, then 3 to 4 and fails to 5: four attempts in all.
                if (updateChannel.RetryCount == 3)
                {
                    updateChannel.RetryCount = 4;
                }
                // Without a Cubilis email or password, the record is marked successful without
                // being sent, so it is never retried.
                if (!string.IsNullOrWhiteSpace(setting.CubilisEmail) && !string.IsNullOrWhiteSpace(setting.CubilisPassword))
                {
                    Accommodatie acc = _accommodationController.GetById(updateChannel.AccommodationId, false, true);
                    // An accommodation that cannot be loaded also closes the record as sent.
                    if (acc == null)
                    {
                        updateChannel.Success = true;
                        updateChannel.SendOn = DateTime.UtcNow;
                    }
                    else
                    {
                        // The range ends one day after Until, so an Until on the 10th reads
                        // availability through the 11th.
                        List<Beschikbaarheid> bzlijst = ReserveringLijstController.GetBeschikbaarheid(acc, updateChannel.From, updateChannel.Until.AddDays(1), _unitOfWork);
                        List<AllotmentBase> items = CubilisBeheerController.GetAllotment(acc, bzlijst, updateChannel.From, updateChannel.Until.AddDays(1), setting, _accommodationController, _unitOfWork);
                        if (items.Count > 0)
                        {
                            string ping = XmlConverter<List<AllotmentBase>>.ToXML(items);
                            _logger.Debug($"Sent allotment to Cubilis for {updateChannel.UpdateType} - {updateChannel.UpdateID} for {setting.CubilisEmail} in {setting.Naam}: {ping}");
                            try
                            {
                                if (CubilisBeheerController.BezettingBijwerken(items, setting))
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
                                // Only the first 254 characters of the exception text are stored.
                                updateChannel.Message = ex.ToString().Substring(0, Math.Min(254, ex.ToString().Length));
                            }
                        }
                        else
                        {
                            // An empty allotment list counts as done, but SendOn is not set in
                            // this case.
                            updateChannel.Success = true;
                        }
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
