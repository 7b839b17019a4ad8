/*
 * Exposes channel-manager operations. The import, nightly availability, nightly price,
 * recent-reservation and price methods each build a request and await the dispatcher, while the
 * remaining members return an already completed task and do nothing. Several operations have a
 * parameterless overload plus one that carries a progress reporter, a date range or a specific set
 * of records. No state is kept besides the dispatcher, which Dispose releases.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
    public class CubilisController : BusinessController, ICubilisController, IProcessChannelManager
    {
        private readonly IDispatcher _dispatcher;

        public CubilisController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }

        public async Task ImportReservations()
        {
            // Sends the request with Xml left unset.
            var command = new ImportReservationsFromCubilisRequest();
            await _dispatcher.DispatchAsync(command);
        }

        /// <summary>
        /// A call with no arguments binds to the parameterless overload above, because C# prefers
        /// the candidate that needs no default values filled in; this one runs only when xml is
        /// passed explicitly.
        /// </summary>
        public async Task ImportReservations(string xml = "")
        {
            var command = new ImportReservationsFromCubilisRequest
            {
                Xml = xml
            };
            await _dispatcher.DispatchAsync(command);
        }

        /// <summary>
        /// The three Test methods return a completed task without dispatching anything.
        /// </summary>
        public Task TestCancelBooking()
        {
            return Task.CompletedTask;
        }

        public Task TestModifyBooking()
        {
            return Task.CompletedTask;
        }

        public Task TestNewBooking()
        {
            return Task.CompletedTask;
        }

        public async Task UpdateAvailabilityNightly()
        {
            var command = new UpdateAvailabilityNightlyCubilisRequest();
            await _dispatcher.DispatchAsync(command);
        }

        /// <summary>
        /// Passes the progress reporter into the request's constructor, unlike the parameterless
        /// overload.
        /// </summary>
        public async Task UpdateAvailabilityNightly(IReportProgress reportProgress)
        {
            var command = new UpdateAvailabilityNightlyCubilisRequest(reportProgress);
            await _dispatcher.DispatchAsync(command);
        }

        public async Task UpdatePricesNightly()
        {
            var command = new UpdatePricesNightlyCubilisRequest();
            await _dispatcher.DispatchAsync(command);
        }

        /// <summary>
        /// Hands the reporter and the from and until dates to the request constructor.
        /// </summary>
        public async Task UpdatePricesNightly(IReportProgress reportProgress, DateTime from, DateTime until)
        {
            var command = new UpdatePricesNightlyCubilisRequest(reportProgress, from, until);
            await _dispatcher.DispatchAsync(command);
        }

        /// <summary>
        /// Passes the given booking rows and their accommodation to the request instead of a date
        /// range.
        /// </summary>
        public async Task UpdatePricesNightly(List<Boekingstabel> bijTeWerken, Accommodatie accommodatie)
        {
            var command = new UpdatePricesNightlyCubilisRequest(bijTeWerken, accommodatie);
            await _dispatcher.DispatchAsync(command);
        }

        public async Task UpdateRecentReservationsInChannelManager()
        {
            var command = new UpdateRecentReservationsInCubilisRequest();
            await _dispatcher.DispatchAsync(command);
        }

        /// <summary>
        /// Unlike the plural method, this request carries one UpdateChannels item, set through the
        /// lower-case updateChannel property.
        /// </summary>
        public async Task UpdateRecentReservationInChannelManager(UpdateChannels updateChannel)
        {
            var command = new UpdateRecentReservationInCubilisRequest
            {
                updateChannel = updateChannel
            };
            await _dispatcher.DispatchAsync(command);
        }

        /// <summary>
        /// Dispatches a price request built from the single UpdateChannels item.
        /// </summary>
        public async Task UpdatePrice(UpdateChannels updateChannel)
        {
            var command = new UpdatePriceCubilis
            {
                UpdateChannel = updateChannel
            };
            await _dispatcher.DispatchAsync(command);
        }

        public async Task UpdateAccommodation(UpdateChannels updateChannel)
        {
            // Task.Delay(0) completes at once, so this method finishes without sending anything.
            await Task.Delay(0);
        }

        /// <summary>
        /// This and each Update method below return a completed task and never read updateChannel.
        /// </summary>
        public Task UpdateAction(UpdateChannels updateChannel)
        {
            return Task.CompletedTask;
        }

        public Task UpdateRateplan(UpdateChannels updateChannel)
        {
            return Task.CompletedTask;
        }

        public Task UpdateCost(UpdateChannels updateChannel)
        {
            return Task.CompletedTask;
        }

        public Task UpdateGuest(UpdateChannels updateChannel)
        {
            return Task.CompletedTask;
        }

        public Task UpdateReservation(UpdateChannels updateChannel)
        {
            return Task.CompletedTask;
        }

        public Task UpdateCountry(UpdateChannels updateChannel)
        {
            return Task.CompletedTask;
        }

        public Task UpdateLanguage(UpdateChannels updateChannel)
        {
            return Task.CompletedTask;
        }

        public Task UpdateArrangement(UpdateChannels updateChannel)
        {
            return Task.CompletedTask;
        }

        public Task UpdateSettings(UpdateChannels updateChannel)
        {
            return Task.CompletedTask;
        }

        public Task UpdateFeature(UpdateChannels updateChannel)
        {
            return Task.CompletedTask;
        }

        public Task UpdateGroup(UpdateChannels updateChannel)
        {
            return Task.CompletedTask;
        }
    }
}
