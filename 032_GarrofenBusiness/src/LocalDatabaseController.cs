/*
 * Implements the channel-update operations against the local database. Only price updates and
 * recent-reservation updates do work. Both synchronously dispatch an availability update, then a
 * booking-price-table update with IsFullSync false, for one accommodation and period. Price
 * updates also push prices to a fixed set of channels through the helper. Every other member
 * returns an already completed task. The dispatcher and helper are injected and kept for the
 * controller's lifetime.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Microsoft.Extensions.Configuration;

namespace Garrofen.Business
{
    public class LocalDatabaseController : BusinessController, ILocalDatabaseController
    {
        #region Fields

        private readonly IDispatcher _dispatcher;
        /// <summary>
        /// Used only by UpdatePrice, to push prices to the enabled channels.
        /// </summary>
        private readonly IUpdateChannelsHelper _updateChannelsHelper;


        #endregion

        #region Constructor

        /// <summary>
        /// Both dependencies are stored as given, without null checks. A null only fails when
        /// UpdatePrice or UpdateRecentReservationInChannelManager uses it.
        /// </summary>
        public LocalDatabaseController(IDispatcher dispatcher, IUpdateChannelsHelper updateChannelsHelper)
        {
            _dispatcher = dispatcher;
            _updateChannelsHelper = updateChannelsHelper;
        }

        #endregion

        #region Methods

        /// <summary>
        /// Disposes the dispatcher only; the update-channels helper is not disposed here.
        /// </summary>
        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }

        public Task ImportReservations()
        {
            return Task.CompletedTask;
        }

        /// <summary>
        /// A no-argument call binds to the parameterless overload above, not to this one.
        /// </summary>
        public Task ImportReservations(string xml = "")
        {
            return Task.CompletedTask;
        }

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

        public Task UpdateAccommodation(UpdateChannels updateChannel)
        {
            return Task.CompletedTask;
        }

        public Task UpdateAction(UpdateChannels updateChannel)
        {
            return Task.CompletedTask;
        }

        public Task UpdateArrangement(UpdateChannels updateChannel)
        {
            return Task.CompletedTask;
        }

        public Task UpdateAvailabilityNightly(IReportProgress reportProgress)
        {
            return Task.CompletedTask;
        }

        public Task UpdateAvailabilityNightly()
        {
            return Task.CompletedTask;
        }

        public Task UpdateCost(UpdateChannels updateChannel)
        {
            return Task.CompletedTask;
        }

        public Task UpdateCountry(UpdateChannels updateChannel)
        {
            return Task.CompletedTask;
        }

        public Task UpdateGuest(UpdateChannels updateChannel)
        {
            return Task.CompletedTask;
        }

        public Task UpdateLanguage(UpdateChannels updateChannel)
        {
            return Task.CompletedTask;
        }

        /// <summary>
        /// The work runs synchronously before the completed task is returned. An exception from any
        /// step is therefore thrown straight to the caller rather than through the task, and the
        /// later steps are skipped.
        /// </summary>
        public Task UpdatePrice(UpdateChannels updateChannel)
        {
            // Availability for the accommodation and the From–Until range is refreshed first.
            // UpdateRecentReservationInChannelManager keeps the same order with the price-table
            // step below.
            _dispatcher.Dispatch(new UpdateAvailabilityRequest()
            {
                Accommdation = updateChannel.AccommodationId,
                Arrival = updateChannel.From,
                Departure = updateChannel.Until
            });
            // IsFullSync is false here, whereas PriceController.UpdateBookingPriceTable sends true
            // for the same request type.
            _dispatcher.Dispatch(new UpdateBookingPriceTableRequest()
            {
                From = updateChannel.From,
                Until = updateChannel.Until,
                AccommodationId = updateChannel.AccommodationId,
                IsFullSync = false
            });
            // The channels that receive the price push; a channel left out of this array is not
            // updated by this call.
            var channelsEnabled = new Channel[] { Channel.OTA, Channel.RestAPI, Channel.Airbnb, Channel.Digital911 };
            // Runs last, after both local dispatches have returned, for the same period.
            _updateChannelsHelper.UpdatePrices(updateChannel.From, updateChannel.Until, updateChannel.AccommodationId, updateChannel.AccommodationId, channelsEnabled);
            return Task.CompletedTask;
        }

        public Task UpdatePricesNightly(IReportProgress reportProgress, DateTime from, DateTime until)
        {
            return Task.CompletedTask;
        }

        public Task UpdatePricesNightly(List<Boekingstabel> bijTeWerken, Accommodatie accommodatie)
        {
            return Task.CompletedTask;
        }

        public Task UpdatePricesNightly()
        {
            return Task.CompletedTask;
        }

        public Task UpdateRateplan(UpdateChannels updateChannel)
        {
            return Task.CompletedTask;
        }

        /// <summary>
        /// Awaiting an already completed task continues synchronously, so both dispatches still run
        /// inside this call. Because the method is async, any exception they throw is captured in
        /// the returned task instead of being thrown directly.
        /// </summary>
        public async Task UpdateRecentReservationInChannelManager(UpdateChannels updateChannel)
        {
            await Task.CompletedTask;
            // The same two dispatches as UpdatePrice, in the same order, but without the channel
            // price push.
            _dispatcher.Dispatch(new UpdateAvailabilityRequest()
            {
                Accommdation = updateChannel.AccommodationId,
                Arrival = updateChannel.From,
                Departure = updateChannel.Until
            });
            _dispatcher.Dispatch(new UpdateBookingPriceTableRequest()
            {
                From = updateChannel.From,
                Until = updateChannel.Until,
                AccommodationId = updateChannel.AccommodationId,
                IsFullSync = false
            });
        }

        public Task UpdateRecentReservationsInChannelManager()
        {
            return Task.CompletedTask;
        }

        public Task UpdateReservation(UpdateChannels updateChannel)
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
        #endregion
    }
}
