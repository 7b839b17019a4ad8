/*
 * Finds which hotel a Booking.com reservation belongs to by posting a reservation information
 * request to the secure client. GetHotelCodeForReservationAsync polls up to three times while the
 * reply lists no reservation. PostToClientAsync turns warnings and faults in the reply into
 * exceptions, and when the fault reports missing authorization it resets the clients and tries
 * once more.
 */
using Garrofen.Gateways.ChannelManagers.BookingCom.BXml;
using Garrofen.Gateways.Interfaces.ChannelManagers.BookingCom;
using ServiceStack.Logging;
using System;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Gateways.ChannelManagers.BookingCom
{
    internal class BookingComXmlGateway : IBookingComXmlGateway
    {
        private static readonly string GetBXmlReservationInformationUri = $"hotels/xml/reservations";
        /// <summary>
        /// Static, so every gateway instance uses the provider passed to the most recently
        /// constructed gateway.
        /// </summary>
        private static IBookingComClientProvider _bookingComClientProvider;

        private readonly ILog _log;

        public BookingComXmlGateway(IBookingComClientProvider bookingComClientProvider)
        {
            _bookingComClientProvider = bookingComClientProvider;
            _log = LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// Waits 2 s before the second attempt and 3 s before the third, so an empty result costs
        /// three POSTs and 5 s of delay. Returns null when the third reply is still empty or the
        /// first reservation has no HotelId.
        /// </summary>
        public async Task<string> GetHotelCodeForReservationAsync(string reservationNumber)
        {
            var request = new ReservationInformationRequest() { Id = reservationNumber };
            var response = await PostToClientAsync<ReservationInformationRequest, ReservationInformationResponse>(GetBXmlReservationInformationUri, request);

            if (response.Reservation.Count == 0)
            {
                await Task.Delay(2000);
                response = await PostToClientAsync<ReservationInformationRequest, ReservationInformationResponse>(GetBXmlReservationInformationUri, request);
            }

            if (response.Reservation.Count == 0)
            {
                await Task.Delay(3000);
                response = await PostToClientAsync<ReservationInformationRequest, ReservationInformationResponse>(GetBXmlReservationInformationUri, request);
            }

            return response.Reservation.FirstOrDefault()?.HotelId;
        }



        /// <summary>
        /// Together with the resend inside BookingComClient.PostAsync, one call can send up to four
        /// POSTs: two through the first secure client, then, after Reset, two through a newly built
        /// one.
        /// </summary>
        private async Task<R> PostToClientAsync<T, R>(string uri, T request, bool isRetry = false) where R : ReservationInformationResponse
        {
            var response = await _bookingComClientProvider.GetSecureClient().PostAsync<T, R>(uri, request);

            // Any Warnings element fails the call, even when the reply also holds reservation
            // data.
            if (response.ParsedResponse.Warnings != null)
            {
                _log.Error($"Warnings:\n{Newtonsoft.Json.JsonConvert.SerializeObject(response.ParsedResponse.Warnings)}\nRequest:\n{Newtonsoft.Json.JsonConvert.SerializeObject(request)}");
                throw new InvalidOperationException($"BookingComXmlGateway: {string.Join("\n", response.ParsedResponse.Warnings.Warning.Select(x => x.String))}");
            }

            if (response.ParsedResponse.Fault != null)
            {
                _log.Error($"Fault:\n{Newtonsoft.Json.JsonConvert.SerializeObject(response.ParsedResponse.Fault)}\nRequest:\n{Newtonsoft.Json.JsonConvert.SerializeObject(request)}");

                // This is an exact match on the fault text, and isRetry stops the recursion after
                // one reset.
                if (response.ParsedResponse.Fault.String == "Authorization Required" && !isRetry)
                {
                    _bookingComClientProvider.Reset();
                    var r = await PostToClientAsync<T, R>(uri, request, true);
                    _log.Debug($"Succeeded after retry");
                    return r;
                }

                throw new InvalidOperationException($"BookingComXmlGateway: {response.ParsedResponse.Fault.String}");
            }

            return response.ParsedResponse;
        }
    }
}
