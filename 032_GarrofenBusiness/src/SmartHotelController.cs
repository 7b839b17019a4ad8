/*
 * Forwards channel-manager work for one channel to the injected dispatcher. Each call is wrapped
 * in its own request type and awaited: reservation imports, nightly availability and price
 * updates, and single-item updates keyed by an UpdateChannels value. Three test methods dispatch a
 * fixed sample reservation built from the current local date, so the new, modify and cancel
 * handlers can be exercised without outside input. Several update methods complete at once without
 * dispatching anything. No state is kept besides the dispatcher, which Dispose releases.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Business.Requests;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
    public class SmartHotelController : BusinessController, ISmartHotelController
    {
        private readonly IDispatcher _dispatcher;

        public SmartHotelController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        /// <summary>
        /// Releases the injected dispatcher as well, so a dispatcher shared with other code becomes
        /// unusable for it after this call.
        /// </summary>
        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }

        /// <summary>
        /// A call with no argument binds to this overload and not to the one with an optional xml,
        /// because C# prefers the candidate that needs no default filled in. Xml is then left as
        /// the request type sets it.
        /// </summary>
        public async Task ImportReservations()
        {
            await _dispatcher.DispatchAsync(new ImportReservationsFromSmartHotelRequest());
        }

        /// <summary>
        /// Passes xml on unchanged; an empty string is forwarded as a value, not treated as absent.
        /// </summary>
        public async Task ImportReservations(string xml = "")
        {
            await _dispatcher.DispatchAsync(new ImportReservationsFromSmartHotelRequest() {Xml = xml});
        }

        /// <summary>
        /// Dispatches a cancellation for a sample booking whose resnr and source are "TESTPIET"
        /// plus today's yyMMdd. TestNewBooking and TestModifyBooking produce these same values on
        /// the same day, so all three describe one booking number. Arrival is today's local date in
        /// dd-MM-yyyy, with duration "7" and two persons.
        /// </summary>
        public async Task TestCancelBooking()
        {
            await _dispatcher.DispatchAsync(new ProcessCancelationFromSmartHotelRequest
            {
                Source = string.Empty,
                Reservation = new ReservationDetails
                {
                    code = "1",
                    arrival = DateTime.Now.ToString("dd-MM-yyyy"),
                    duration = "7",
                    clientFirstname = "Piet",
                    clientInfix = "de",
                    clientLastname = "Testman",
                    clientAddress = "Voorbeeldstraat 1",
                    resnr = "TESTPIET" + DateTime.Now.ToString("yyMMdd"),
                    source = "TESTPIET" + DateTime.Now.ToString("yyMMdd"),
                    persons = 2,
                    prices = new[]
                    {
                        new Price
                        {
                            // All price fields are strings, so any arithmetic between pricePer,
                            // amount and total happens in the handler, not here.
                            description = "Accommodaties",
                            pricePer = "10000",
                            amount = "100",
                            total = "10000",
                            roomCode = "1"
                        }
                    }
                }
            });    
        }
        /// <summary>
        /// Keeps code, resnr and source equal to the new-booking sample but changes other values:
        /// arrival is one day later, the name and address fields end in 2, and pricePer and total
        /// are 9500 instead of 10000.
        /// </summary>
        public async Task TestModifyBooking()
        {
            await _dispatcher.DispatchAsync(new ProcessModificationFromSmartHotelRequest
            {
                Source = string.Empty,
                Reservation = new ReservationDetails
                {
                    code = "1",
                    arrival = DateTime.Now.AddDays(1).ToString("dd-MM-yyyy"),
                    duration = "7",
                    clientFirstname = "Piet2",
                    clientInfix = "de2",
                    clientLastname = "Testman2",
                    clientAddress = "Voorbeeldstraat 12",
                    resnr = "TESTPIET" + DateTime.Now.ToString("yyMMdd"),
                    source = "TESTPIET" + DateTime.Now.ToString("yyMMdd"),
                    persons = 2,
                    prices = new[]
                    {
                        new Price
                        {
                            description = "Accommodaties",
                            pricePer = "9500",
                            amount = "100",
                            total = "9500",
                            roomCode = "1"
                        }
                    }
                }
            });
        }
        /// <summary>
        /// Uses the single-reservation import request with the same sample data as
        /// TestCancelBooking. DateTime.Now is read separately for arrival, resnr and source, so a
        /// call that straddles midnight can mix two dates.
        /// </summary>
        public async Task TestNewBooking()
        {
            await _dispatcher.DispatchAsync(new ImportReservationFromSmartHotelRequest
            {
                Source = string.Empty,
                Reservation = new ReservationDetails
                {
                    code = "1",
                    arrival = DateTime.Now.ToString("dd-MM-yyyy"),
                    duration = "7",
                    clientFirstname = "Piet",
                    clientInfix = "de",
                    clientLastname = "Testman",
                    clientAddress = "Voorbeeldstraat 1",
                    resnr = "TESTPIET" + DateTime.Now.ToString("yyMMdd"),
                    source = "TESTPIET" + DateTime.Now.ToString("yyMMdd"),
                    persons = 2,
                    prices = new[]
                    {
                        new Price
                        {
                            description = "Accommodaties",
                            pricePer = "10000",
                            amount = "100",
                            total = "10000",
                            roomCode = "1"
                        }
                    }
                }
            });
        }
        
        public async Task UpdateAvailabilityNightly()
        {
            await _dispatcher.DispatchAsync(new UpdateAvailabilityNightlySmartHotelRequest());
        }

        /// <summary>
        /// Same request as the parameterless form, but with reportProgress passed to its
        /// constructor instead of relying on the request's own default.
        /// </summary>
        public async Task UpdateAvailabilityNightly(IReportProgress reportProgress)
        {
            await _dispatcher.DispatchAsync(new UpdateAvailabilityNightlySmartHotelRequest(reportProgress));
        }

        public async Task UpdatePricesNightly()
        {
            await _dispatcher.DispatchAsync(new UpdatePricesNightlySmartHotelRequest());
        }

        /// <summary>
        /// Aims the price update at the given booking-table rows and accommodation. Both go to the
        /// request constructor without any check here.
        /// </summary>
        public async Task UpdatePricesNightly(List<Boekingstabel> bijTeWerken, Accommodatie accommodatie)
        {
            await _dispatcher.DispatchAsync(new UpdatePricesNightlySmartHotelRequest(bijTeWerken, accommodatie));
        }

        /// <summary>
        /// Passes the from/until window as given; no ordering check is made, so an until before
        /// from reaches the handler unchanged.
        /// </summary>
        public async Task UpdatePricesNightly(IReportProgress reportProgress, DateTime from, DateTime until)
        {
            await _dispatcher.DispatchAsync(new UpdatePricesNightlySmartHotelRequest(reportProgress, from, until));
        }

        public async Task UpdateRecentReservationsInChannelManager()
        {
            await _dispatcher.DispatchAsync(new UpdateRecentReservationsInSmartHotelRequest());
        }
        /// <summary>
        /// Sends one item update through the request's lowercase updateChannel property.
        /// </summary>
        public async Task UpdateRecentReservationInChannelManager(UpdateChannels updateChannel)
        {
            await _dispatcher.DispatchAsync(new UpdateRecentReservationInSmartHotelRequest()
            {
                updateChannel = updateChannel,
            });
        }

        /// <summary>
        /// Unlike most single-item updates in this class, price changes are dispatched to a
        /// handler.
        /// </summary>
        public async Task UpdatePrice(UpdateChannels updateChannel)
        {
            await _dispatcher.DispatchAsync(new UpdatePriceSmartHotel()
            {
                UpdateChannel = updateChannel
            });
        }

        /// <summary>
        /// Awaiting Task.Delay(0) completes at once, so this dispatches nothing and finishes
        /// without yielding.
        /// </summary>
        public async Task UpdateAccommodation(UpdateChannels updateChannel)
        {
            await Task.Delay(0);
        }

        /// <summary>
        /// Returns an already completed task without touching the dispatcher, as do the item
        /// updates that follow; awaiting them has no effect for this channel.
        /// </summary>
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
        /// A string argument never reaches this overload, because string is a better match than
        /// object and binds to the xml overload. Only non-string values set Reservation here.
        /// </summary>
        public async Task ImportReservations(object reservation)
        {
            await _dispatcher.DispatchAsync(new ImportReservationsFromSmartHotelRequest() {Reservation = reservation});
        }
    }
}
