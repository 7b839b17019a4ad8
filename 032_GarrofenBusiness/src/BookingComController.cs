/*
 * Implements the Booking.com side of the channel-manager contract through Booking.com-specific
 * requests sent via the injected dispatcher. It covers reservation import, nightly availability
 * and price updates, and pushing reservation, price and action changes. Members that dispatch pass
 * their xml or UpdateChannels value straight into the request and return the dispatcher's task
 * without awaiting it. Disposing the controller disposes the dispatcher.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Business.Requests;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System.Threading.Tasks;

namespace Garrofen.Business
{
    public class BookingComController : BusinessController, IBookingComController, IProcessChannelManager
    {
        private readonly IDispatcher _dispatcher;

        public BookingComController(IDispatcher dispatcher) => _dispatcher = dispatcher;

        #region Dispose

        /// <summary>
        /// Disposes the injected dispatcher; the ?. keeps this from throwing if the constructor
        /// received null.
        /// </summary>
        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }

        #endregion

        public Task ImportReservations() => Task.CompletedTask;
        /// <summary>
        /// A call with no argument binds to the parameterless overload above, because C# prefers
        /// the candidate that needs no default value filled in. Pass an xml string, even an empty
        /// one, to reach this overload and its dispatch.
        /// </summary>
        public Task ImportReservations(string xml = "") => _dispatcher.DispatchAsync(new ImportReservationsFromBookingComRequest
        {
            Xml = xml
        });

        public Task UpdateRecentReservationsInChannelManager() => Task.CompletedTask;

        public Task UpdateAvailabilityNightly(IReportProgress reportProgress) => Task.CompletedTask;

        /// <summary>
        /// Use this parameterless overload to dispatch the nightly availability request, which
        /// carries no data.
        /// </summary>
        public Task UpdateAvailabilityNightly() => _dispatcher.DispatchAsync(
            new UpdateAvailabilityNightlyBookingComRequest());

        public Task UpdatePricesNightly(IReportProgress reportProgress, System.DateTime from, System.DateTime until) =>  Task.CompletedTask;

        public Task UpdatePricesNightly(System.Collections.Generic.List<Boekingstabel> bijTeWerken, Accommodatie accommodatie) =>  Task.CompletedTask;

        /// <summary>
        /// Use this parameterless overload to dispatch the nightly price request, which carries no
        /// data.
        /// </summary>
        public Task UpdatePricesNightly() => _dispatcher.DispatchAsync(new UpdatePricesNightlyBookingComRequest());
        public Task TestNewBooking()
        {
            return Task.Delay(0);
        }

        public Task TestModifyBooking()
        {
            return Task.Delay(0);
        }

        public Task TestCancelBooking()
        {
            return Task.Delay(0);
        }

        /// <summary>
        /// Forwards the UpdateChannels value unchanged in its request. UpdatePrice and UpdateAction
        /// below follow the same pattern with their own request types.
        /// </summary>
        public Task UpdateRecentReservationInChannelManager(UpdateChannels updateChannel) => _dispatcher.DispatchAsync(
            new UpdateRecentReservationInBookingComRequest
            {
                UpdateChannel = updateChannel
            });

        public Task UpdatePrice(UpdateChannels updateChannel) => _dispatcher.DispatchAsync(new UpdatePriceBookingComRequest
        {
            UpdateChannel = updateChannel
        });

        public Task UpdateAccommodation(UpdateChannels updateChannel)
        {
            return Task.Delay(0);
        }

        public Task UpdateAction(UpdateChannels updateChannel) =>
            _dispatcher.DispatchAsync(new UpdateActionBookingComRequest
            {
                UpdateChannel = updateChannel
            });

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
