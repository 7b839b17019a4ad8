/*
 * Retries pending Webhotelier allotment updates stored as UpdateChannels rows, as one batch. It
 * loads every Webhotelier row that is not yet successful and has at most three retries. Rows whose
 * settings and date range allow sending contribute allotments, and all others are marked
 * successful. The combined list is then sent once, and that single outcome is applied to all
 * loaded rows together. Success stamps them as sent, while a failed send or an exception raises
 * their retry count; the changes are committed either way.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Net.Http;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using ServiceStack;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers;

public class UpdateRecentReservationsInWebhotelierRequestHandler : IHandleAsync<UpdateRecentReservationsInWebhotelierRequest>
{
    private readonly ILog _logger;
    private readonly IUnitOfWork _unitOfWork;
    private readonly ISettingsController _settings;
    private readonly IAccommodationController _accommodationController;
    private readonly HttpClient _httpClient;
    public UpdateRecentReservationsInWebhotelierRequestHandler(IUnitOfWork unitOfWork, ISettingsController settings, IAccommodationController controller, IProvideHttpClient httpClient)
    {
        _httpClient = httpClient.GetClient(HttpClientType.Webhotelier);
        _logger = LogManager.GetLogger(this.GetType());
        _unitOfWork = unitOfWork;
        _settings = settings;
        _accommodationController = controller;
    }
    public async Task Handle(UpdateRecentReservationsInWebhotelierRequest message)
    {
        InstellingBase setting = _settings.GetSettings();
        // The check reads without change tracking and only logs. Rows at three retries are still
        // loaded and processed below.
        if (_unitOfWork.UpdateChannels.AsNoTracking().Any(r => r.RetryCount == 3 && r.Channel == Channel.Webhotelier && r.Success == false))
            _logger.Fatal($"Allotments not updated to channelmanagers for Webhotelier for {setting.CubilisEmail} in {setting.Naam}");

        // RetryCount <= 3 keeps rows that are on their last allowed retry.
        List<UpdateChannels> reservations = await _unitOfWork.UpdateChannels.FindWhere(r => r.Channel == Channel.Webhotelier && r.Success == false && r.RetryCount <= 3).ToListAsync();

        List<Shared.AllotmentBase> beschikbaarheidList = new List<Shared.AllotmentBase>();

        foreach (var group in reservations)
        {
            // A row at three retries is moved to four before sending. If this run then fails it
            // reaches five, so it no longer matches the query's limit of three on the next run.
            if (group.RetryCount == 3)
            {
                group.RetryCount = 4;
            }

            // These are the same credential and date-range conditions that the single-row handler
            // uses.
            if (!string.IsNullOrWhiteSpace(setting.WebhotelierUsername) && !string.IsNullOrWhiteSpace(setting.WebhotelierPassword) &&
                group.Until < DateTime.Now.AddYears(2).AddDays(-2))
            {
                var accommodation = _accommodationController.GetById(group.AccommodationId, false, true);
                var realAvailability = ReserveringLijstController.GetBeschikbaarheid(accommodation, group.From, group.Until.AddDays(1), _unitOfWork);
                beschikbaarheidList.AddRange(WebhotelierBeheerController.GetAllotment(accommodation, realAvailability, group.From, group.Until.AddDays(1), _settings.GetSettings(), _accommodationController, _unitOfWork));
            }
            else
            {
                // A row that cannot be sent is closed as successful, so later runs, which load
                // only unsuccessful rows, stop picking it up.
                group.Success = true;
            }          

            // Every loaded row is passed to Update, whether or not it produced allotments.
            _unitOfWork.UpdateChannels.Update(group);
        }

        try
        {
            string xmlBeschikbaarheid = beschikbaarheidList.ToJson();

            // One send covers the allotments of all rows. An empty list counts as success without
            // any call.
            if (beschikbaarheidList.Count == 0 || await WebhotelierBeheerController.BezettingBijwerkenAsync(beschikbaarheidList, _settings.GetSettings(), _httpClient))
            {
                _logger.Debug($"Sent allotment to Webhotelier for {setting.Naam}: {xmlBeschikbaarheid}");
                
                // Success is applied to every loaded row, including those already closed in the
                // loop, and SendOn is stamped in UTC.
                foreach (var group in reservations)
                {
                    group.Success = true;
                    group.SendOn = DateTime.UtcNow;
                };

            }
            else
            {
                // On a failed send, every row is reset to unsuccessful and gets one more retry,
                // even one marked successful in the loop. A row that was at three and became four
                // is now at five.
                foreach (var group in reservations)
                {
                    group.Success = false;
                    group.RetryCount = group.RetryCount + 1;
                };
            }

            // Everything set on the rows in this method is persisted in this single commit.
            await _unitOfWork.CommitAsync();
        }
        catch (Exception ex)
        {
            foreach (var group in reservations)
            {
                group.Success = false;
                group.RetryCount = group.RetryCount + 1;
                // The stored message is the exception text cut to at most 254 characters. Math.Min
                // keeps Substring from running past the end of shorter texts.
                group.Message = ex.ToString().Substring(0, Math.Min(ex.ToString().Length, 254));
            };
            // The synchronous Commit persists the retry increments and messages written after the
            // exception.
            _unitOfWork.Commit();
        }
    }
}
