/*
 * Forwards Airbnb channel-manager operations to a message dispatcher. Each working method builds a
 * request object, sets any value the caller supplied and awaits IDispatcher.DispatchAsync, so the
 * real channel work happens in whichever handler the dispatcher routes that request to. Many
 * interface members here complete at once without touching the dispatcher. The injected dispatcher
 * is the only state, and it is disposed together with this manager.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Connection;
using Garrofen.Data.Helpers;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;
using Garrofen.OTA.Classes;
using Microsoft.Extensions.Configuration;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business
{
    public class AirbnbProcessChannelManager : BusinessController, IAirbnbProcessChannelManager
    {
        readonly IDispatcher _dispatcher;

        public AirbnbProcessChannelManager(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }


        /// <summary>
        /// Disposes the injected dispatcher as well, so anything else still holding that same
        /// instance is left with a disposed object. The null-conditional call tolerates a null
        /// dispatcher.
        /// </summary>
        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }

        /// <summary>
        /// Completes without doing anything. A call written as ImportReservations() binds here, not
        /// to the string overload, because C# overload resolution prefers the candidate that needs
        /// no default arguments.
        /// </summary>
        public async Task ImportReservations()
        {
            await Task.CompletedTask;
        }

        /// <summary>
        /// The XML is handed over as-is on the request's Xml property. This overload is reached
        /// only when an argument is passed explicitly; see the parameterless overload above.
        /// </summary>
        public async Task ImportReservations(string xml = "")
        {
            await _dispatcher.DispatchAsync(new ImportReservationsFromBookingComRequest() { Xml = xml });
        }

        public Task UpdateRecentReservationsInChannelManager()
        {
            return Task.CompletedTask;
        }

        /// <summary>
        /// The progress-reporting overload does no work; nightly availability is dispatched only by
        /// the parameterless overload below.
        /// </summary>
        public async Task UpdateAvailabilityNightly(IReportProgress reportProgress)
        {
            await Task.CompletedTask;
        }

        public async Task UpdateAvailabilityNightly()
        {
            await _dispatcher.DispatchAsync(new UpdateAvailabilityNightlyAirbnbRequest());
        }

        /// <summary>
        /// Both argument-taking overloads of UpdatePricesNightly ignore their arguments and
        /// complete at once. Only the parameterless overload dispatches a request.
        /// </summary>
        public async Task UpdatePricesNightly(IReportProgress reportProgress, DateTime from, DateTime until)
        {
            await Task.CompletedTask;
        }

        public async Task UpdatePricesNightly(List<Boekingstabel> bijTeWerken, Accommodatie accommodatie)
        {
            await Task.CompletedTask;
        }

        public async Task UpdatePricesNightly()
        {
            await _dispatcher.DispatchAsync(new UpdatePricesNightlyAirbnbRequest());
        }

        public async Task TestNewBooking()
        {
            await Task.Delay(0);
        }

        public async Task TestModifyBooking()
        {
            await Task.Delay(0);
        }

        public async Task TestCancelBooking()
        {
            await Task.Delay(0);
        }

        /// <summary>
        /// Update methods that dispatch copy their UpdateChannels value onto the request's
        /// UpdateChannel property. Only this method, UpdatePrice and UpdateAction dispatch; the
        /// other update methods just complete.
        /// </summary>
        public async Task UpdateRecentReservationInChannelManager(UpdateChannels updateChannel)
        {
            await _dispatcher.DispatchAsync(new UpdateRecentReservationInAirbnbRequest() { UpdateChannel = updateChannel });
        }

        public async Task UpdatePrice(UpdateChannels updateChannel)
        {
            await _dispatcher.DispatchAsync(new UpdatePriceAirbnbRequest() { UpdateChannel = updateChannel });
        }

        public async Task UpdateAccommodation(UpdateChannels updateChannel)
        {
            await Task.Delay(0);
        }

        public async Task UpdateAction(UpdateChannels updateChannel)
        {
            await _dispatcher.DispatchAsync(new UpdateActionAirbnbRequest() { UpdateChannel = updateChannel });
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
