/*
 * Pushes the availability of one accommodation to Cubilis after a recent reservation, provided
 * Cubilis credentials are configured. It loads the accommodation, builds its availability for the
 * range, turns that into allotments, logs them as XML and sends them. On success, the
 * UpdateChannels object carried by the message is marked successful with a UTC send time; on
 * failure, an exception is thrown.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference;
using Garrofen.Shared;
using System.Data.Entity;
using Garrofen.Data;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class UpdateRecentReservationInCubilisRequestHandler : IHandleAsync<UpdateRecentReservationInCubilisRequest>
    {
        private readonly ILog _logger;
        private readonly IUnitOfWork _unitOfWork;
        private readonly ISettingsController _settings;
        private readonly IAccommodationController _accommodationController;

        public UpdateRecentReservationInCubilisRequestHandler(IUnitOfWork unitOfWork, ISettingsController settings, IAccommodationController controller)
        {
            _logger = LogManager.GetLogger(GetType());
            _unitOfWork = unitOfWork;
            _settings = settings;
            _accommodationController = controller;
        }

        public async Task Handle(UpdateRecentReservationInCubilisRequest message)
        {
            InstellingBase settings = _settings.GetSettings();

            UpdateChannels updateChannel = message.updateChannel;
            // Only send prices to cubilis is there are cubilis settings
            if (!string.IsNullOrWhiteSpace(settings.CubilisEmail) &&
                !string.IsNullOrWhiteSpace(settings.CubilisPassword))
            {

                // A missing accommodation ends the handler quietly and leaves the update record
                // untouched.
                var acc = _accommodationController.GetById(updateChannel.AccommodationId, false, true);

                if (acc == null)
                {
                    return;
                }

                // Both the availability call and the allotment call get an end one day past Until;
                // for example, a From of day 1 and an Until of day 3 pass day 4 as the end.
                List<ReserveringsProgramma.Webservices.ReserveringenWebReference.Beschikbaarheid> availabilities = ReserveringLijstController.GetBeschikbaarheid(acc, updateChannel.From, updateChannel.Until.AddDays(1), _unitOfWork);

                List<AllotmentBase> prices = CubilisBeheerController.GetAllotment(acc, availabilities, updateChannel.From, updateChannel.Until.AddDays(1), settings, _accommodationController, _unitOfWork);

                // An empty allotment list means nothing is sent and the update record keeps its
                // current state, with no error.
                if (prices.Count > 0)
                {
                    string xmlAllotment = XmlConverter<List<AllotmentBase>>.ToXML(prices);

                    _logger.Debug($"Sent allotment to Cubilis for {updateChannel.UpdateType} - {updateChannel.UpdateID} for {settings.CubilisEmail} in {settings.Naam}: {xmlAllotment}");

                    // BezettingBijwerken reports success as a boolean; false is turned into an
                    // exception naming the update record's id.
                    if (CubilisBeheerController.BezettingBijwerken(prices, settings))
                    {
                        // The flags are set on the object taken from the message; this handler
                        // does not commit the unit of work itself.
                        updateChannel.Success = true;
                        updateChannel.SendOn = DateTime.UtcNow;
                    }
                    else
                    {
                        throw new Exception($@"UpdateRecentReservationInCubilisRequest not succeeded for {message.updateChannel.ID}");
                    }
                    
                }
            }
        }
    }
}
