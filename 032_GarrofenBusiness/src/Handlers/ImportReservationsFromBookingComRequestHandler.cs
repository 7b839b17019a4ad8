/*
 * Routes an incoming Booking.com reservation notification to the matching import request. With no
 * XML, the handler asks the channel helper to fetch reservations itself. Otherwise it parses the
 * XML and chooses a branch by the qualified name of the root element. It then maps the XML to
 * channel reservations through the Booking.com gateway and dispatches requests. New-reservation
 * messages give one new-reservations request, while modification messages are split by status into
 * modified and cancelled requests.
 */
using System;
using System.Linq;
using System.Threading.Tasks;
using System.Xml.Linq;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Gateways.Interfaces;
using Garrofen.Gateways.Interfaces.ChannelManagers;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class ImportReservationsFromBookingComRequestHandler : IHandleAsync<ImportReservationsFromBookingComRequest>
    {
        private readonly IReservationsGateway _bookingComGateway;
        private readonly ILog _logger;
        private readonly IUpdateChannelsHelper _updateChannelsHelper;
        private readonly IDispatcher _dispatcher;

        public ImportReservationsFromBookingComRequestHandler(
            IReservationsGatewayFactory reservationsGatewayFactory,
            IUpdateChannelsHelper updateChannelsHelper,
            IDispatcher dispatcher)
        {
            // The gateway is resolved once per handler instance from the factory, fixed to the
            // Booking.com channel.
            _bookingComGateway = reservationsGatewayFactory.Create(ChannelType.BookingCom);
            _updateChannelsHelper = updateChannelsHelper;
            _dispatcher = dispatcher;
            _logger = LogManager.GetLogger(GetType());
        }

        public async Task Handle(ImportReservationsFromBookingComRequest message)
        {
            _logger.Info("ImportReservationsFromBookingComRequestHandler", message);

            // Null, empty or whitespace-only XML means there is nothing to parse, so reservations
            // are pulled from the channel instead and no mapping or dispatch follows.
            if (string.IsNullOrWhiteSpace(message.Xml))
            {
                await _updateChannelsHelper.FetchReservations(Data.Models.Channel.BookingCom);
                return;
            }

            // Root names are compared as qualified names in the OpenTravel namespace, so a root
            // with the right local name but no namespace matches neither branch.
            var ns = XNamespace.Get("http://www.opentravel.org/OTA/2003/05");
            var requestRootElement = XElement.Parse(message.Xml);
            
            if (requestRootElement.Name == ns + "OTA_HotelResNotifRQ")
            {
                var reservations = _bookingComGateway.MapNewReservationsXmlToChannelReservation(message.Xml);

                // A mapping that yields null or no reservations ends in an
                // InvalidOperationException before anything is dispatched.
                if (reservations == null || !reservations.Any())
                {
                    throw new InvalidOperationException("No new reservations found in XML");
                }

                _logger.Info("Importing new reservations...");

                var newReservationRequest = new ImportNewReservationsRequest { Reservations = reservations };

                await _dispatcher.DispatchAsync(newReservationRequest);

                return;
            }

            if (requestRootElement.Name == ns + "OTA_HotelResModifyNotifRQ")
            {
                var reservations = _bookingComGateway.MapModifiedReservationsXmlToChannelReservation(message.Xml);

                if (reservations == null || !reservations.Any())
                {
                    throw new InvalidOperationException("No modified reservations found in XML");
                }

                _logger.Info("Importing modified reservations...");

                // Only Confirmed and Cancelled statuses are kept; a reservation with any other
                // status is dropped from both lists without error. The modified request is awaited
                // before the cancelled one, and each request is dispatched only when its list is
                // non-empty.
                var modifiedReservations  = reservations.Where(x => x.Status == ChannelReservationStatus.Confirmed).ToList();
                var cancelledReservations = reservations.Where(x => x.Status == ChannelReservationStatus.Cancelled).ToList();
                
                if (modifiedReservations.Any())
                {
                    await _dispatcher.DispatchAsync(new ImportModifiedReservationsRequest {Reservations = modifiedReservations});
                }

                if (cancelledReservations.Any())
                {
                    await _dispatcher.DispatchAsync(new ImportCancelledReservationsRequest { Reservations = cancelledReservations });
                }

                return;
            }

            // Any other root ends in an exception either way: the "no new reservations" message
            // when the new-reservation mapper yields nothing, otherwise the "not recognized" one.
            var defaultReservations = _bookingComGateway.MapNewReservationsXmlToChannelReservation(message.Xml);

            if (defaultReservations == null || !defaultReservations.Any())
            {
                throw new InvalidOperationException("No new reservations found in XML");
            }

            throw new InvalidOperationException(
                $"Xml type not recognized, expecting OTA_HotelResNotifRQ or OTA_HotelResModifyNotifRQ");
        }
    }
}
