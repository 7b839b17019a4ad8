/*
 * Imports reservations through the dispatcher while satisfying a channel-manager interface whose
 * other operations do nothing here. Both ImportReservations overloads dispatch the same
 * ImportReservationsFromIcalRequest and await it. Every other member completes at once, either by
 * awaiting Task.Delay(0) or by returning Task.CompletedTask, so code that drives any channel
 * manager can call price, availability, test and update operations without effect. The dispatcher
 * is disposed together with the controller.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.Business.Requests;
using System;
using Garrofen.Shared;
using System.Threading.Tasks;
using System.Collections.Generic;

namespace Garrofen.Business
{
    public class IcalController : BusinessController, IICalController, IProcessChannelManager
    {
        private readonly IDispatcher _dispatcher;

        public IcalController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        public async Task ImportReservations()
        {
            await _dispatcher.DispatchAsync(new ImportReservationsFromIcalRequest());
        }

        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }

        /// <summary>
        /// The xml argument is never read, so this call behaves exactly like the parameterless
        /// overload whatever string is passed.
        /// </summary>
        public async Task ImportReservations(string xml = "")
        {
            await _dispatcher.DispatchAsync(new ImportReservationsFromIcalRequest());
        }

        public async Task UpdateAvailabilityNightly()
        {
            // Task.Delay(0) returns an already completed task, so this await and every later
            // Task.Delay(0) member finish synchronously and do no work.
            await Task.Delay(0);
        }

        public async Task UpdateAvailabilityNightly(IReportProgress reportProgress)
        {
            await Task.Delay(0);
        }

        public async Task UpdatePricesNightly()
        {
            await Task.Delay(0);
        }

        /// <summary>
        /// The progress reporter and the date range are not used: no progress is reported and no
        /// dates are checked.
        /// </summary>
        public async Task UpdatePricesNightly(IReportProgress reportProgress, DateTime from, DateTime until)
        {
            await Task.Delay(0);
        }

        public async Task UpdateRecentReservationsInChannelManager()
        {
            await Task.Delay(0);
        }

        /// <summary>
        /// The three test booking members also complete at once without dispatching anything.
        /// </summary>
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

        public async Task UpdatePrices(IReportProgress reportProgress, DateTime from, DateTime until)
        {
            await Task.Delay(0);
        }

        public async Task UpdateAvailability(IReportProgress reportProgress, DateTime from, DateTime until)
        {
            await Task.Delay(0);
        }

        /// <summary>
        /// The booking list and accommodation are accepted but never read.
        /// </summary>
        public async Task UpdatePricesNightly(List<Boekingstabel> bijTeWerken, Accommodatie accommodatie)
        {
            await Task.Delay(0);
        }

        public async Task UpdateRecentReservationInChannelManager(UpdateChannels updateChannel)
        {
            await Task.Delay(0);
        }

        public async Task UpdatePrice(UpdateChannels updateChannel)
        {
            await Task.Delay(0);
        }

        public async Task UpdateAccommodation(UpdateChannels updateChannel)
        {
            await Task.Delay(0);
        }

        /// <summary>
        /// From here on the update members skip the async state machine and return
        /// Task.CompletedTask directly; no updateChannel argument is read.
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
