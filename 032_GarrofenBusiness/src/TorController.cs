/*
 * Forwards channel-manager work for one channel to the injected dispatcher, mostly by wrapping
 * each call in a request object and awaiting its dispatch. Reservation import from text is the
 * exception. There the string is parsed with ServiceStack's FromJson into a booking DTO, mapped to
 * a ChannelReservation and sent as a one-item modified-reservations import. The argument-free
 * nightly price update chooses its own date window, and several update and test methods complete
 * without dispatching.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.Gateways.Interfaces.ChannelManagers;
using Microsoft.WindowsAzure.Storage.Blob;
using ServiceStack;

namespace Garrofen.Business
{
    public class TorController : BusinessController, ITorController
    {
        private readonly IDispatcher _dispatcher;
        public TorController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }
        
        /// <summary>
        /// A call with no argument binds here rather than to the optional-xml overload, so no
        /// parsing takes place.
        /// </summary>
        public async Task ImportReservations()
        {
            await _dispatcher.DispatchAsync(new ImportReservationsFromTorRequest());
        }

        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }

        /// <summary>
        /// Despite the parameter name, the text is read as JSON into Dto.TOR.Booking and then
        /// mapped, with an empty second argument, into one ChannelReservation. The list therefore
        /// holds exactly one entry, and a parse or mapping exception ends the call before anything
        /// is dispatched.
        /// </summary>
        public async Task ImportReservations(string xml = "")
        {
            var reservations = new List<ChannelReservation>();
            reservations.Add(ReadTorV3Reservations.MapTorReservationToChannelReservation(xml.FromJson<Dto.TOR.Booking>(),""));

            await _dispatcher.DispatchAsync(new ImportModifiedReservationsRequest() { Reservations = reservations });
        }
        

        public async Task UpdateAvailabilityNightly()
        {
            await _dispatcher.DispatchAsync(new UpdateAvailabilityNightlyTorRequest());
        }

        public async Task UpdateAvailabilityNightly(IReportProgress reportProgress)
        {
            await _dispatcher.DispatchAsync(new UpdateAvailabilityNightlyTorRequest(reportProgress));
        }
        
        /// <summary>
        /// Uses a window from one day before now to two years after now, with no progress reporter.
        /// Run at 14:00, it covers 14:00 the previous day to 14:00 two years on.
        /// </summary>
        public async Task UpdatePricesNightly()
        {
            await _dispatcher.DispatchAsync(new UpdatePricesNightlyTorRequest(null,DateTime.Now.AddDays(-1),DateTime.Now.AddYears(2))); ;
        }

        /// <summary>
        /// Passes the caller's window and reporter as given, with no ordering check between from
        /// and until.
        /// </summary>
        public async Task UpdatePricesNightly(IReportProgress reportProgress, DateTime from, DateTime until)
        {
            await _dispatcher.DispatchAsync(new UpdatePricesNightlyTorRequest(reportProgress,from,until));
        }

        /// <summary>
        /// These test booking methods finish at once without dispatching anything.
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

        /// <summary>
        /// Returns a completed task without dispatching; none of the arguments are used.
        /// </summary>
        public Task UpdatePrices(IReportProgress reportProgress, DateTime from, DateTime until)
        {
            return Task.CompletedTask;
        }

        /// <summary>
        /// Dispatches the same request as UpdateAvailabilityNightly(reportProgress); from and until
        /// do not reach the request.
        /// </summary>
        public async Task UpdateAvailability(IReportProgress reportProgress, DateTime from, DateTime until)
        {
            await _dispatcher.DispatchAsync(new UpdateAvailabilityNightlyTorRequest(reportProgress));
        }

        /// <summary>
        /// Aims the price update at the given rows and accommodation, passed to the request
        /// constructor unchecked.
        /// </summary>
        public async Task UpdatePricesNightly(List<Boekingstabel> bijTeWerken, Accommodatie accommodatie)
        {
            await _dispatcher.DispatchAsync(new UpdatePricesNightlyTorRequest(bijTeWerken, accommodatie));
        }

        public async Task UpdateRecentReservationInChannelManager(UpdateChannels updateChannel)
        {
            await _dispatcher.DispatchAsync(new UpdateRecentReservationInTorRequest()
            {
                updateChannel = updateChannel,
            });
        }

        /// <summary>
        /// Price changes for one item are dispatched. The accommodation update below and the
        /// one-line item updates after it complete without any dispatch.
        /// </summary>
        public async Task UpdatePrice(UpdateChannels updateChannel)
        {
            await _dispatcher.DispatchAsync(new UpdatePriceTor()
            {
                UpdateChannel = updateChannel
            });
        }

        public async Task UpdateAccommodation(UpdateChannels updateChannel)
        {
            await Task.Delay(0);
        }

        public Task UpdateAction(UpdateChannels updateChannel) => Task.CompletedTask;

        public Task UpdateRateplan(UpdateChannels updateChannel) => Task.CompletedTask;

        public Task UpdateCost(UpdateChannels updateChannel) => Task.CompletedTask;

        public Task UpdateGuest(UpdateChannels updateChannel) => Task.CompletedTask;

        public Task UpdateReservation(UpdateChannels updateChannel) => Task.CompletedTask;

        public Task UpdateCountry(UpdateChannels updateChannel) => Task.CompletedTask;

        public Task UpdateLanguage(UpdateChannels updateChannel) => Task.CompletedTask;

        public Task UpdateArrangement(UpdateChannels updateChannel) => Task.CompletedTask;

        public Task UpdateSettings(UpdateChannels updateChannel) => Task.CompletedTask;

        public Task UpdateFeature(UpdateChannels updateChannel) => Task.CompletedTask;

        public Task UpdateGroup(UpdateChannels updateChannel) => Task.CompletedTask;

        /// <summary>
        /// Covers recent reservations in bulk, while UpdateRecentReservationInChannelManager
        /// handles a single updateChannel item.
        /// </summary>
        public async Task UpdateRecentReservationsInChannelManager()
        {
            await _dispatcher.DispatchAsync(new UpdateRecentReservationsInTorRequest());
        }
    }
}
