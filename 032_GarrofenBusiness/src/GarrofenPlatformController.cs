/*
 * Forwards channel updates to the platform by wrapping the given UpdateChannels value or array in
 * a matching request object and awaiting the injected dispatcher. Prices, reservations, costs,
 * guests, accommodations, actions, rateplans, arrangements, settings, features and groups are
 * dispatched. For prices, costs, accommodations, actions, rateplans, arrangements and features,
 * only the array overload dispatches, and the single-value overload completes without sending
 * anything. Imports, test bookings, nightly runs, countries and languages await a zero delay and
 * do nothing else. The dispatcher is the only state.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Timers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests.OTA_Client;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
    public class GarrofenPlatformController : BusinessController, IGarrofenPlatformController
    {
        #region Fields

        /// <summary>
        /// Set once in the constructor and used by every dispatching member.
        /// </summary>
        private readonly IDispatcher _dispatcher;

        #endregion

        #region Constructor

        /// <summary>
        /// The dispatcher is stored as given. A null value only fails when a dispatching member is
        /// called, because Dispose guards with the null-conditional operator.
        /// </summary>
        public GarrofenPlatformController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        #endregion

        #region Methods

        /// <summary>
        /// The controller owns the dispatcher: disposing the controller disposes it, so callers
        /// must not use that dispatcher afterwards.
        /// </summary>
        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }

        public async Task ImportReservations()
        {
            await Task.Delay(0);
        }


        /// <summary>
        /// A call with no arguments binds to the parameterless overload above, not to this one,
        /// because C# prefers the candidate that needs no default value filled in.
        /// </summary>
        public async Task ImportReservations(string xml = "")
        {
            await Task.Delay(0);
        }

        public async Task TestCancelBooking()
        {
            await Task.Delay(0);
        }

        public async Task TestModifyBooking()
        {
            await Task.Delay(0);
        }

        public async Task TestNewBooking()
        {
            await Task.Delay(0);
        }

        public async Task UpdateAvailabilityNightly(IReportProgress reportProgress)
        {
            await Task.Delay(0);
        }

        public async Task UpdateAvailabilityNightly()
        {
            await Task.Delay(0);
        }

        /// <summary>
        /// The whole array goes out in one request rather than one dispatch per element.
        /// </summary>
        public async Task UpdatePrice(UpdateChannels[] updateChannel)
        {
            await _dispatcher.DispatchAsync(
                new UpdatePriceToGarrofenPlatformRequest(updateChannel)
            );
        }
        /// <summary>
        /// Unlike the array overload, this one sends nothing.
        /// </summary>
        public async Task UpdatePrice(UpdateChannels updateChannel)
        {
            await Task.Delay(0);
        }

        public async Task UpdatePricesNightly(IReportProgress reportProgress, DateTime from, DateTime until)
        {
            await Task.Delay(0);
        }

        public async Task UpdatePricesNightly(List<Boekingstabel> bijTeWerken, Accommodatie accommodatie)
        {
            await Task.Delay(0);
        }

        public async Task UpdatePricesNightly()
        {
            await Task.Delay(0);
        }


        public async Task UpdateRecentReservationInChannelManager(UpdateChannels updateChannel)
        {
            await Task.Delay(0);
        }

        public async Task UpdateRecentReservationsInChannelManager()
        {
            await Task.Delay(0);
        }

        /// <summary>
        /// Both reservation overloads build the same request type, so it accepts either a single
        /// UpdateChannels or an array.
        /// </summary>
        public async Task UpdateReservation(UpdateChannels updateChannel)
        {
            await _dispatcher.DispatchAsync(
                new UpdateReservationToGarrofenPlatformRequest(updateChannel)
            );
        }
        public async Task UpdateReservation(UpdateChannels[] updateChannel)
        {
            await _dispatcher.DispatchAsync(
                new UpdateReservationToGarrofenPlatformRequest(updateChannel)
            );
        }

        public async Task UpdateCountry(UpdateChannels updateChannel)
        {
            await Task.Delay(0);
        }
        public async Task UpdateLanguage(UpdateChannels updateChannel)
        {
            await Task.Delay(0);
        }

        public async Task UpdateCost(UpdateChannels updateChannel)
        {
            await Task.Delay(0);
        }

        /// <summary>
        /// Cost updates reach the dispatcher only through this array form.
        /// </summary>
        public async Task UpdateCost(UpdateChannels[] updateChannel)
        {
            await _dispatcher.DispatchAsync(
                new UpdateCostToGarrofenPlatformRequest(updateChannel)
            );
        }

        /// <summary>
        /// Guest, reservation, settings and group updates dispatch from both their single and array
        /// overloads.
        /// </summary>
        public async Task UpdateGuest(UpdateChannels updateChannel)
        {
            await _dispatcher.DispatchAsync(
                new UpdateGuestToGarrofenPlatformRequest(updateChannel)
            );
        }
        public async Task UpdateGuest(UpdateChannels[] updateChannel)
        {
            await _dispatcher.DispatchAsync(
                new UpdateGuestToGarrofenPlatformRequest(updateChannel)
            );
        }

        public async Task UpdateAccommodation(UpdateChannels updateChannel)
        {
            await Task.Delay(0);
        }
        /// <summary>
        /// Accommodation, action, rateplan, arrangement and feature updates follow the same pattern
        /// as cost: only the array overload dispatches.
        /// </summary>
        public async Task UpdateAccommodation(UpdateChannels[] updateChannel)
        {
            await _dispatcher.DispatchAsync(
                new UpdateAccommodationToGarrofenPlatformRequest(updateChannel)
            );
        }

        public async Task UpdateAction(UpdateChannels updateChannel)
        {
            await Task.Delay(0);
        }

        public async Task UpdateAction(UpdateChannels[] updateChannel)
        {
            await _dispatcher.DispatchAsync(
                new UpdateActionToGarrofenPlatformRequest(updateChannel)
            );
        }

        public async Task UpdateRateplan(UpdateChannels updateChannel)
        {
            await Task.Delay(0);
        }

        public async Task UpdateRateplan(UpdateChannels[] updateChannel)
        {
            await _dispatcher.DispatchAsync(
                new UpdateRateplanToGarrofenPlatformRequest(updateChannel)
            );
        }

        public async Task UpdateArrangement(UpdateChannels updateChannel)
        {
            await Task.Delay(0);
        }

        public async Task UpdateArrangement(UpdateChannels[] updateChannel)
        {
            await _dispatcher.DispatchAsync(
                new UpdateArrangementToGarrofenPlatformRequest(updateChannel)
            );
        }

        /// <summary>
        /// Each call awaits the dispatch, so an exception from the dispatcher surfaces through the
        /// returned task.
        /// </summary>
        public async Task UpdateSettings(UpdateChannels updateChannel)
        {
            await _dispatcher.DispatchAsync(
                new UpdateSettingsToGarrofenPlatformRequest(updateChannel)
            );
        }
        public async Task UpdateSettings(UpdateChannels[] updateChannel)
        {
            await _dispatcher.DispatchAsync(
                new UpdateSettingsToGarrofenPlatformRequest(updateChannel)
            );
        }

        public async Task UpdateFeature(UpdateChannels updateChannel)
        {
            await Task.Delay(0);
        }

        public async Task UpdateFeature(UpdateChannels[] updateChannel)
        {
            await _dispatcher.DispatchAsync(
                new UpdateFeatureToGarrofenPlatformRequest(updateChannel)
            );
        }

        /// <summary>
        /// The array and single overloads differ only in the argument passed to the request
        /// constructor.
        /// </summary>
        public async Task UpdateGroup(UpdateChannels[] updateChannel)
        {
            await _dispatcher.DispatchAsync(
                new UpdateGroupToGarrofenPlatformRequest(updateChannel)
            );
        }
        public async Task UpdateGroup(UpdateChannels updateChannel)
        {
            await _dispatcher.DispatchAsync(
                new UpdateGroupToGarrofenPlatformRequest(updateChannel)
            );
        }
        #endregion
    }
}
