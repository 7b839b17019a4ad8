/*
 * Reads the St&D settings, builds one client over a static HttpClient shared by all instances, and
 * walks the travellers of reservations departing today or later. For each one, StEnDController
 * inserts, updates or deletes the exemption. The exemption id stored on the traveller is the only
 * link to its St&D record. Each change to that id is therefore committed right after the remote
 * call that caused it, and a traveller that throws stops only its own step.
 */
using Garrofen.StEnD;
using System.Threading.Tasks;
using System.Linq;
using System;
using System.Net.Http;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Events;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public partial class SyncStEnDRequestHandler : IHandleAsync<SyncStEnDRequest>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ILog _logger;
        private readonly ISettingsController _settingsController;
        private readonly IPublishEvent _eventPublisher;
        /// <summary>
        /// Created by whichever instance is constructed while it is still null, then reused by
        /// every later handler.
        /// </summary>
        private static HttpClient _httpClient;

        public SyncStEnDRequestHandler(IUnitOfWork unitOfWork, ISettingsController settingsController,
            IProvideHttpClient provideHttpClient , IPublishEvent eventPublisher)
        {
            _unitOfWork = unitOfWork;
            _settingsController = settingsController;
            _eventPublisher = eventPublisher;
            if (_httpClient == null)
            {
                _httpClient = new HttpClient();
            }
            _logger = LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// Keeps St&amp;D's parking exemptions in step with the number plates of the travellers:
        /// each traveller with a plate of a booking still to come or under way gets an exemption
        /// for its stay (made the first time, its id kept on the traveller, then updated); the
        /// exemptions of deleted or cancelled bookings are removed. Nothing without St&amp;D
        /// credentials. A traveller that fails is logged and tried again next time.
        /// </summary>
        public async Task Handle(SyncStEnDRequest message)
        {
            var settings = await _settingsController.GetSettingsExtendedAsync();
            if (string.IsNullOrWhiteSpace(settings.StEnDUsername) || string.IsNullOrWhiteSpace(settings.StEnDPassword))
            {
                return;
            }
            var client = StEnDController.GetClient(settings, _httpClient);
            // DateTime.Today is local midnight, so a reservation departing today is still handled.
            var today = DateTime.Today;
            // Travellers without a plate are loaded too when they still hold an exemption id, so
            // their exemption can be removed. The reservation is loaded with each traveller so its
            // fields can be read in the loop.
            var reizigers = _unitOfWork.ReserveringReiziger.IncludeOptimized(r => r.Reservering1)
                .FindWhere(r => r.Reservering1.Vertrekdatum >= today && ((r.Kenteken != null && r.Kenteken != "") || r.StEnDExemptId != null))
                .ToList();
            foreach (var reiziger in reizigers)
            {
                var reservering = reiziger.Reservering1;
                // A traveller is gone when the reservation is soft-deleted, its status is in
                // GetBookedPeriodsHander.Released, or the plate is blank. A traveller whose plate
                // was cleared but who still holds an id ends up here and loses the exemption.
                var gone = reservering.IsDeleted != null || GetBookedPeriodsHander.Released.Contains(reservering.Status) || string.IsNullOrWhiteSpace(reiziger.Kenteken);
                try
                {
                    if (gone)
                    {
                        if (!string.IsNullOrWhiteSpace(reiziger.StEnDExemptId))
                        {
                            // The id is cleared and committed only after the remote delete
                            // returns. If the delete throws, the id stays and the next run tries
                            // again.
                            await StEnDController.DeleteExempt(client, reiziger.StEnDExemptId);
                            reiziger.StEnDExemptId = null;
                            _unitOfWork.ReserveringReiziger.Update(reiziger);
                            _unitOfWork.Commit();
                        }
                        continue;
                    }
                    // The traveller's own arrival and departure dates take precedence over the
                    // reservation's. A non-numeric identifier type or template id throws here and
                    // is logged for each traveller.
                    var exemption = StEnDController.GetExemption(reiziger.StEnDExemptId, reiziger.Email, string.Empty, reiziger.Naam, int.Parse(settings.StEnDIdentifierType),
                        int.Parse(settings.StEnDTemplateId), reiziger.Kenteken, settings.StEnDCustomFields, reiziger.Aankomst ?? reservering.Aankomstdatum, reiziger.Vertrek ?? reservering.Vertrekdatum);
                    if (string.IsNullOrWhiteSpace(reiziger.StEnDExemptId))
                    {
                        var identity = await StEnDController.InsertExempt(client, exemption);
                        // exemptionId is used when present, otherwise id. Committing at once keeps
                        // the new id even if a later traveller fails.
                        reiziger.StEnDExemptId = identity.exemptionId ?? identity.id;
                        _unitOfWork.ReserveringReiziger.Update(reiziger);
                        _unitOfWork.Commit();
                    }
                    else
                    {
                        // A traveller that already has an id is sent its current plate, name and
                        // dates on every run, whether or not anything changed.
                        await StEnDController.UpdateExempt(client, exemption);
                    }
                }
                catch (Exception e)
                {
                    // The log line carries the traveller id and reservation number, and the loop
                    // continues. This path commits nothing, so the stored id keeps its earlier
                    // value.
                    _logger.Error("St&D sync of traveller " + reiziger.ID + " of reservation " + reservering.Reserveringnummer + " failed", e);
                }
            }
        }
    }
}
