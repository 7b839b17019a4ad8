/*
 * Sends SmartHOTEL the occupancy for one accommodation over the range of an update channel, but
 * only when a SmartHOTEL password and hotel code are configured. The handler looks up the
 * accommodation, works out its availability and turns that into an allotment list through the
 * reservation program's controllers. When the list is not empty, it logs the list as JSON and
 * sends it. On success it stamps the update channel as sent; on failure it throws. An empty
 * allotment, a missing accommodation or missing settings all return without touching the channel.
 */
using System;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack;
using ServiceStack.Logging;
using Garrofen.Shared;

namespace Garrofen.Business.Handlers
{
    public class UpdateRecentReservationInSmartHotelRequestHandler : IHandleAsync<UpdateRecentReservationInSmartHotelRequest>
    {
        private readonly ILog _logger;
		private readonly IUnitOfWork _unitOfWork;
        private readonly ISettingsController _settings;
        private readonly IAccommodationController _accommodationController;

        public UpdateRecentReservationInSmartHotelRequestHandler(IUnitOfWork unitOfWork, ISettingsController settings, IAccommodationController controller)
		{
            _logger = LogManager.GetLogger(GetType());
            _unitOfWork = unitOfWork;
            _settings = settings;
            _accommodationController = controller;
		}
        
        public async Task Handle(UpdateRecentReservationInSmartHotelRequest message)
        {
            var setting = _settings.GetSettings();
            var updateChannel = message.updateChannel;
            // Without both SmartHOTEL settings the request is dropped silently rather than
            // failing.
            if (!string.IsNullOrWhiteSpace(setting.SmartHotelPassword) && !string.IsNullOrWhiteSpace(setting.SmartHotelHotelCode))
            {
                var accommodatie = _accommodationController.GetById(updateChannel.AccommodationId, false, true);
                if (accommodatie == null) { return; }
                // Both availability and allotment use an end date one day past Until, so the range
                // covers the Until day itself.
                var beschikbaarheid = ReserveringsProgramma.Controllers.ReserveringLijstController.GetBeschikbaarheid(accommodatie, updateChannel.From, updateChannel.Until.AddDays(1), _unitOfWork, null);
                var allotment = ReserveringsProgramma.Controllers.SmartHotelBeheerController.GetAllotment(accommodatie, beschikbaarheid, updateChannel.From, updateChannel.Until.AddDays(1), setting, _accommodationController, _unitOfWork);
                // When the allotment is empty, nothing is sent and Success and SendOn keep their
                // old values.
                if (allotment.Count > 0)
                {
                    // The allotment is logged before sending, so the log holds the payload even
                    // when the send then fails.
                    var allotmentOutputLogging = allotment.ToJson();
                    _logger.Info($"Sent allotment to SmartHOTEL for {updateChannel.UpdateType} - {updateChannel.UpdateID} for {setting.SmartHotelHotelCode} in {setting.Naam}: {allotmentOutputLogging}");
                    if (ReserveringsProgramma.Controllers.SmartHotelBeheerController.BezettingBijwerken(allotment, setting))
                    {
                        // Success and SendOn change only on the in-memory update channel; this
                        // method does not save them itself.
                        updateChannel.Success = true;
                        updateChannel.SendOn = DateTime.UtcNow;
                    }
                    else
                    {
                        // Throwing instead of returning lets the caller see the failure; the
                        // channel stays unmarked, and the message includes the channel ID.
                        throw new Exception($"UpdateRecentReservationInSmartHotelRequestHandler not succeeded for {message.updateChannel.ID}");
                    }
                }
            }
        }
    }

    
}
