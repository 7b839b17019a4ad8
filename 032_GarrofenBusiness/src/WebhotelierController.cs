/*
 * Forwards channel-manager work for one channel to the injected dispatcher, but only reservation
 * imports, nightly availability updates and recent-reservation updates are dispatched. Price,
 * accommodation and test calls finish at once with no dispatch, through either Task.Delay(0) or
 * Task.CompletedTask, so calling them has no effect. No state is kept besides the dispatcher,
 * which Dispose releases.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System.Threading.Tasks;
using System;
using System.Collections.Generic;

namespace Garrofen.Business
{
    public class WebHotelierController : BusinessController, IWebHotelierController
    {
        private readonly IDispatcher _dispatcher;
        public WebHotelierController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }


        /// <summary>
        /// A call with no argument binds to this overload, not to the optional-xml one, so Xml
        /// stays at the request's own default.
        /// </summary>
        public async Task ImportReservations()
        {
            await _dispatcher.DispatchAsync(new ImportReservationsFromWebhoteliersRequest());
        }

        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }

        /// <summary>
        /// Passes xml on unchanged; an empty string is sent as a value rather than treated as
        /// absent.
        /// </summary>
        public async Task ImportReservations(string xml = "")
        {
            await _dispatcher.DispatchAsync(new ImportReservationsFromWebhoteliersRequest() { Xml = xml });
        }

       
        public async Task UpdateAvailabilityNightly()
        {
            await _dispatcher.DispatchAsync(new UpdateAvailabilityNightlyWebhotelierRequest());
        }

        /// <summary>
        /// Same request as the parameterless form, with reportProgress given to its constructor.
        /// </summary>
        public async Task UpdateAvailabilityNightly(IReportProgress reportProgress)
        {
            await _dispatcher.DispatchAsync(new UpdateAvailabilityNightlyWebhotelierRequest(reportProgress));
        }

        /// <summary>
        /// Completes without dispatching, like every price method in this class; the window
        /// overload below ignores its arguments as well.
        /// </summary>
        public async Task UpdatePricesNightly()
        {
            await Task.Delay(0);
        }

        public async Task UpdatePricesNightly(IReportProgress reportProgress, DateTime from, DateTime until)
        {
            await Task.Delay(0);
        }

        /// <summary>
        /// The three test booking methods dispatch nothing and complete at once.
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
        /// Returns a completed task without dispatching; reportProgress, from and until are unused.
        /// </summary>
        public Task UpdatePrices(IReportProgress reportProgress, DateTime from, DateTime until)
        {
            return Task.CompletedTask;
        }

        /// <summary>
        /// The rows and accommodation are ignored and nothing is dispatched.
        /// </summary>
        public async Task UpdatePricesNightly(List<Boekingstabel> bijTeWerken, Accommodatie accommodatie)
        {
            await Task.Delay(0);
        }

        /// <summary>
        /// Dispatches one item update through the request's lowercase updateChannel property.
        /// </summary>
        public async Task UpdateRecentReservationInChannelManager(UpdateChannels updateChannel)
        {
            await _dispatcher.DispatchAsync(new UpdateRecentReservationInWebhotelierRequest()
            {
                updateChannel = updateChannel,
            });
        }

        /// <summary>
        /// Price changes for one item are not forwarded here; the call completes at once.
        /// </summary>
        public async Task UpdatePrice(UpdateChannels updateChannel)
        {
            await Task.Delay(0);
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
            await _dispatcher.DispatchAsync(new UpdateRecentReservationsInWebhotelierRequest());
        }
    }
}
