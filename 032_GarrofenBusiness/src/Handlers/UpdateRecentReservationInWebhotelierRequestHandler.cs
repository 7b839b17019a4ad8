/*
 * Pushes the availability of one accommodation, for the date range in the message's UpdateChannels
 * entry, to Webhotelier. When Webhotelier credentials are set and the range ends early enough, it
 * reads real availability from the reservation data, turns it into allotments and sends them with
 * the Webhotelier HTTP client. Otherwise the allotment list stays empty and nothing is sent. A
 * send that reports failure raises an exception, so the caller sees the failure instead of a
 * silent return.
 */
using System;
using System.Collections.Generic;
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

public class UpdateRecentReservationInWebhotelierRequestHandler : IHandleAsync<UpdateRecentReservationInWebhotelierRequest>
{
    private readonly ILog _logger;
    private readonly IUnitOfWork _unitOfWork;
    private readonly ISettingsController _settings;
    private readonly IAccommodationController _accommodationController;
    private readonly HttpClient _httpClient;

    public UpdateRecentReservationInWebhotelierRequestHandler(IUnitOfWork unitOfWork, ISettingsController settings, IAccommodationController controller, IProvideHttpClient httpClient)
    {
        // The HTTP client is taken once per handler instance from the provider, for the
        // Webhotelier client type.
        _httpClient = httpClient.GetClient(HttpClientType.Webhotelier);
        _logger = LogManager.GetLogger(GetType());
        _unitOfWork = unitOfWork;
        _settings = settings;
        _accommodationController = controller;
    }

    public async Task Handle(UpdateRecentReservationInWebhotelierRequest message)
    {
        InstellingBase setting = _settings.GetSettings();
        UpdateChannels updateChannel = message.updateChannel;
        
        List<Shared.AllotmentBase> beschikbaarheidList = new List<Shared.AllotmentBase>();

        // Both credentials must be non-blank, and Until must fall before two years minus two days
        // from now. If either check fails, the update is skipped.
        if (!string.IsNullOrWhiteSpace(setting.WebhotelierUsername) && !string.IsNullOrWhiteSpace(setting.WebhotelierPassword) &&
            updateChannel.Until < DateTime.Now.AddYears(2).AddDays(-2))
        {
            Accommodatie accommodation = _accommodationController.GetById(updateChannel.AccommodationId, false, true);
            // Both the availability lookup and the allotment build receive Until plus one day as
            // their end date.
            List<ReserveringsProgramma.Webservices.ReserveringenWebReference.Beschikbaarheid> realAvailability = ReserveringLijstController.GetBeschikbaarheid(accommodation, updateChannel.From, updateChannel.Until.AddDays(1), _unitOfWork);
            
            beschikbaarheidList.AddRange(WebhotelierBeheerController.GetAllotment(accommodation, realAvailability, updateChannel.From, updateChannel.Until.AddDays(1), setting, _accommodationController, _unitOfWork));
        }

        // The JSON text is used only in the debug log line below.
        string xmlBeschikbaarheid = beschikbaarheidList.ToJson();

        // An empty list counts as success without contacting Webhotelier. Otherwise the boolean
        // returned by the send decides between logging and throwing.
        if (beschikbaarheidList.Count == 0 || await WebhotelierBeheerController.BezettingBijwerkenAsync(beschikbaarheidList, _settings.GetSettings(), _httpClient))
            _logger.Debug($"Sent allotment to Webhotelier for {setting.Naam}: {xmlBeschikbaarheid}");
        else
            throw new Exception($"UpdateRecentReservationInAtLeisureRequest not succeeded for {message.updateChannel.ID}");
    }
}
