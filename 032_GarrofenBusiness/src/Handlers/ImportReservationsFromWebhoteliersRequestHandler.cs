/*
 * Reads the current settings, fetches the pending reservations through WebhotelierBeheerController
 * with the Webhotelier HTTP client, and dispatches one import request per reservation.
 */
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Fetches the reservations Webhotelier has not yet had synced (none without the module or
    /// credentials) and imports each one through ImportReservationFromWebhoteliersRequest, with the
    /// request's XML passed on.
    /// </summary>
    public class ImportReservationsFromWebhoteliersRequestHandler : IHandleAsync<ImportReservationsFromWebhoteliersRequest>
    {
        private readonly ISettingsController _settingsController;
        private readonly IDispatcher _dispatcher;
        private readonly System.Net.Http.HttpClient _httpClient;
        private readonly ILog _log;

        public ImportReservationsFromWebhoteliersRequestHandler(ISettingsController settingsController, IDispatcher dispatcher, IProvideHttpClient httpClient)
        {
            _settingsController = settingsController;
            _dispatcher = dispatcher;
            // The client is taken from the provider once, when the handler is built, and is reused
            // for every call.
            _httpClient = httpClient.GetClient(HttpClientType.Webhotelier);
            _log = LogManager.GetLogger(GetType());
        }

        public async Task Handle(ImportReservationsFromWebhoteliersRequest message)
        {
            // Settings are read on every call rather than cached.
            var reservations = await WebhotelierBeheerController.GetReservationsAsync(_settingsController.GetSettings(), _httpClient);
            _log.Info($"Webhotelier: {reservations.Count} reservations to import");
            // Each import is awaited before the next, so an exception stops the loop. Every
            // request carries the same message.Xml.
            foreach (var reservation in reservations)
                await _dispatcher.DispatchAsync(new ImportReservationFromWebhoteliersRequest { Reservation = reservation, Xml = message.Xml });
        }
    }
}
