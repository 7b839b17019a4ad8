/*
 * Pulls new and modified reservations from Booking.com's OTA endpoints, or parses pushed XML, and
 * maps each reservation into a ChannelReservation. It reports import success or failure back to
 * the same endpoints. Mapping runs in a fixed order: services first, then rooms, which claim their
 * linked services. Prices are rounded in sequence through one instance-wide leftover that is reset
 * per reservation, so a single instance must not map reservations concurrently. A card is
 * tokenized when possible, and a masked copy of the reservation's XML is stored with the request
 * id.
 */
using Garrofen.Gateways.ChannelManagers.BookingCom.Dto;
using Garrofen.Gateways.Interfaces.ChannelManagers;
using Garrofen.Gateways.Interfaces;
using Garrofen.Gateways.Interfaces.ChannelManagers.BookingCom;
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Threading.Tasks;
using Microsoft.Extensions.Configuration;
using Garrofen.Business.Controllers;
using Garrofen.Business.Interfaces;
using Unity;
using Garrofen.Messaging;
using ServiceStack.Redis;
using ServiceStack.Caching;
using Garrofen.Data.Interfaces;
using Garrofen.Data;
using System.Xml.Linq;
using ServiceStack.Logging;
using Newtonsoft.Json;
using Garrofen.Gateways.Interfaces.Account;
using System.Text.RegularExpressions;
using Unity.Lifetime;
using Unity.Injection;
using Garrofen.Business;

namespace Garrofen.Gateways.ChannelManagers.BookingCom
{
    public class BookingComReservationsGateway : IReservationsGateway
    {
        /// <summary>
        /// Relative paths on the secure client; query strings for id, hotel_ids and last_change are
        /// appended per call.
        /// </summary>
        private static readonly string GetNewReservationsUri = "hotels/ota/OTA_HotelResNotif";
        private static readonly string GetModifiedReservationsUri = "hotels/ota/OTA_HotelResModifyNotif";
        /// <summary>
        /// Static, so every construction replaces the provider used by all instances.
        /// </summary>
        private static IBookingComClientProvider _bookingComClientProvider;
        private readonly IUnityContainer _container;
        private readonly ILog _log;
        /// <summary>
        /// Running sum of what RoundPrice has cut off or added since the current reservation
        /// started mapping; reset at the start of MapToChannelReservation.
        /// </summary>
        private decimal roundingLeftOver;

        public BookingComReservationsGateway(IBookingComClientProvider bookingComClientProvider, IUnityContainer container)
        {
            _bookingComClientProvider = bookingComClientProvider;
            _container = container;
            _log = LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// Maps XML already in hand without any request; the hotel code is then read from each
        /// reservation's first room stay.
        /// </summary>
        public IEnumerable<ChannelReservation> MapNewReservationsXmlToChannelReservation(string xml)
        {
            var response = _bookingComClientProvider.GetClient().MapXmlToResponse<OTA_HotelResNotifRQ>(xml);

            return MapToChannelReservations(response);
        }

        public IEnumerable<ChannelReservation> MapModifiedReservationsXmlToChannelReservation(string xml)
        {
            var response = _bookingComClientProvider.GetClient().MapXmlToResponse<OTA_HotelResModifyNotifRQ>(xml);

            return MapToChannelReservations(response);
        }

        #region NewReservations

        /// <summary>
        /// Fetches whatever the endpoint currently returns, with no filter.
        /// </summary>
        public async Task<IEnumerable<ChannelReservation>> GetNewReservationsAsync()
        {
            var otaResponse = await GetFromClient<OTA_HotelResNotifRQ, OTA_HotelResNotifRS>(GetNewReservationsUri);

            return MapToChannelReservations(otaResponse);
        }

        public async Task<IEnumerable<ChannelReservation>> GetNewReservationsAsync(string reservationNumber)
        {
            var uri = (GetNewReservationsUri + "?id=" + reservationNumber);
            var otaResponse = await GetFromClient<OTA_HotelResNotifRQ, OTA_HotelResNotifRS>(uri);

            return MapToChannelReservations(otaResponse);
        }

        /// <summary>
        /// Sends one request per hotel code, one after another, and passes that code on so every
        /// reservation gets it rather than reading it from its XML. Empty input yields an empty
        /// list with no request.
        /// </summary>
        public async Task<IEnumerable<ChannelReservation>> GetNewReservationsAsync(IEnumerable<string> hotelCodes)
        {
            var channelReservation = new List<ChannelReservation>();
            foreach (var hotelCode in hotelCodes)
            {
                var uri = (GetNewReservationsUri + "?hotel_ids=" + hotelCode);
                var otaResponse = await GetFromClient<OTA_HotelResNotifRQ, OTA_HotelResNotifRS>(uri);
                var mappedXml = MapToChannelReservations(otaResponse, hotelCode);
                channelReservation.AddRange(mappedXml);
            }

            return channelReservation;
        }
        /// <summary>
        /// All hotel codes go in one comma-joined hotel_ids parameter, so the hotel code of each
        /// result comes from its XML.
        /// </summary>
        public async Task<IEnumerable<ChannelReservation>> GetNewReservationsAsync(DateTime changedSince, IEnumerable<string> hotelCodes = null)
        {
            // The time is formatted with the invariant-style fixed pattern and no time zone
            // marker.
            var uri = (GetNewReservationsUri + "?last_change=" + changedSince.ToString("yyyy-MM-dd HH:mm:ss"));
            if (hotelCodes != null && hotelCodes.Any())
            {
                uri += "&hotel_ids=" + string.Join(",", hotelCodes);
            }
            var otaResponse = await GetFromClient<OTA_HotelResNotifRQ, OTA_HotelResNotifRS>(uri);

            return MapToChannelReservations(otaResponse);
        }

        #endregion NewReservations

        #region ModifiedReservations

        public async Task<IEnumerable<ChannelReservation>> GetModifiedReservationsAsync()
        {
            var otaResponse = await GetFromClient<OTA_HotelResModifyNotifRQ, OTA_HotelResModifyNotifRS>(GetModifiedReservationsUri);

            return MapToChannelReservations(otaResponse);
        }

        public async Task<IEnumerable<ChannelReservation>> GetModifiedReservationsAsync(string reservationNumber)
        {
            var uri = (GetModifiedReservationsUri + "?id=" + reservationNumber);
            var otaResponse = await GetFromClient<OTA_HotelResModifyNotifRQ, OTA_HotelResModifyNotifRS>(uri);

            return MapToChannelReservations(otaResponse);
        }
        /// <summary>
        /// Same per-hotel loop as the new-reservations overload, against the modify endpoint.
        /// </summary>
        public async Task<IEnumerable<ChannelReservation>> GetModifiedReservationsAsync(IEnumerable<string> hotelCodes)
        {
            var channelReservation = new List<ChannelReservation>();
            foreach (var hotelCode in hotelCodes)
            {
                var uri = (GetModifiedReservationsUri + "?hotel_ids=" + hotelCode);
                var otaResponse = await GetFromClient<OTA_HotelResModifyNotifRQ, OTA_HotelResModifyNotifRS>(uri);
                var mappedXml = MapToChannelReservations(otaResponse, hotelCode);
                channelReservation.AddRange(mappedXml);
            }

            return channelReservation;
        }

        public async Task<IEnumerable<ChannelReservation>> GetModifiedReservationsAsync(DateTime changedSince, IEnumerable<string> hotelCodes = null)
        {
            var uri = (GetModifiedReservationsUri + "?last_change=" + changedSince.ToString("yyyy-MM-dd HH:mm:ss"));
            if (hotelCodes != null && hotelCodes.Any())
            {
                uri += "&hotel_ids=" + string.Join(",", hotelCodes);
            }
            var otaResponse = await GetFromClient<OTA_HotelResModifyNotifRQ, OTA_HotelResModifyNotifRS>(uri);

            return MapToChannelReservations(otaResponse);
        }

        #endregion ModifiedReservations

        /// <summary>
        /// The batch TimeStamp, parsed and adjusted to UTC, becomes ReceivedAt for every
        /// reservation in it. Select is lazy, so mapping and card tokenizing run each time the
        /// result is enumerated.
        /// </summary>
        private IEnumerable<ChannelReservation> MapToChannelReservations(BookingComClientResponse<OTA_HotelResNotifRQ> response, string hotelCode = null)
        {
            var receivedAt = DateTime.Parse(response.ParsedResponse.TimeStamp, CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal);
            return response.ParsedResponse.HotelReservations.HotelReservation.Select(x => MapToChannelReservation(x, ChannelReservationStatus.NewReservation, receivedAt, response.Repsonse, hotelCode));
        }

        private IEnumerable<ChannelReservation> MapToChannelReservations(BookingComClientResponse<OTA_HotelResModifyNotifRQ> response, string hotelCode = null)
        {
            var receivedAt = DateTime.Parse(response.ParsedResponse.TimeStamp, CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal);
            // Every item starts as Modify; GetStatus may turn it into Cancellation.
            return response.ParsedResponse.HotelResModifies.HotelResModify.Select(x => MapToChannelReservation(x, ChannelReservationStatus.Modify, receivedAt, response.Repsonse, hotelCode));
        }

        /// <summary>
        /// Builds one ChannelReservation from one OTA reservation, using the full response XML for
        /// the request id and the stored copy. Any mapping failure is rethrown with the reservation
        /// id attached.
        /// </summary>
        internal ChannelReservation MapToChannelReservation(HotelReservation res, ChannelReservationStatus status, DateTime receivedAt, string originalFullXml, string hotelCode)
        {
            // Resetting here keeps rounding residue from one reservation out of the next.
            roundingLeftOver = 0;
            // Read before the try so the id is available for the error message; a failure on this
            // line is not wrapped.
            var reservationId = res.ResGlobalInfo.HotelReservationIDs.HotelReservationID.First().ResID_Value;
            try
            {
                // Services must be mapped and listed before rooms, because each room removes its
                // linked services from this list. Rounding then runs over services first, then
                // room taxes.
                var services = res.Services.Service.Select(MapToService).ToList();
                var rooms = res.RoomStays.RoomStay.Select(x => MapToRoomAndRemoveFromServices(x, services)).ToList();
                var tokenizedCreditCard = GetTokenizedCreditCard(res);
                // The card is tokenized before the XML copy is built, so the copy can carry the
                // token's masked number.
                var requestId = GetRuid(originalFullXml);
                var resXml = GetReservationXml(originalFullXml, reservationId, tokenizedCreditCard, receivedAt, requestId);
                return new ChannelReservation
                {
                    ChannelType = ChannelType.BookingCom,
                    HotelCode = (hotelCode == null)? GetHotelCodeFromXml(res) : hotelCode,
                    Id = reservationId,
                    Status = GetStatus(res, status),
                    Source = "Booking.com",
                    ReceivedAt = receivedAt,
                    CreationDate = DateTime.Parse(res.ResGlobalInfo.HotelReservationIDs.HotelReservationID.First().ResID_Date + "Z", CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal),
                    LastModified = GetLastModified(res),
                    Start = res.RoomStays.RoomStay.Any() ? ParseDate(res.RoomStays.RoomStay.First().RoomRates.RoomRate.First().EffectiveDate) : (DateTime?)null,
                    End = res.RoomStays.RoomStay.Any() ? (ParseDate(res.RoomStays.RoomStay.First().RoomRates.RoomRate.Last().EffectiveDate).AddDays(1)) : (DateTime?)null,
                    Comment = GetComment(res),
                    Currency = res.ResGlobalInfo.Total.CurrencyCode,
                    Total = GetTotal(res, services, rooms),
                    CommissionTotal = GetDecimal(res.ResGlobalInfo.TotalCommissions.CommissionPayableAmount.Amount, res.ResGlobalInfo.TotalCommissions.CommissionPayableAmount.DecimalPlaces),
                    Customer = GetPerson(res.ResGlobalInfo.Profiles.ProfileInfo.Profile.Customer),
                    Guests = res.ResGuests.ResGuest.Select(y => GetPerson(y.Profiles.ProfileInfo.Profile.Customer, y.ResGuestRPH)),
                    Children = GetChildren(res.ResGlobalInfo),
                    Services = services,
                    Rooms = rooms,
                    TokenizedCreditCard = tokenizedCreditCard,
                    OriginalXml = resXml,
                    RequestId = requestId
                };
            }
            catch (Exception ex)
            {
                // Wraps the failure with the reservation id; the original exception stays as
                // InnerException.
                throw new InvalidOperationException("Could not map XML from Booking.com to ChannelReservation: " + reservationId, ex);
            }
        }

        /// <summary>
        /// Null when there are no room stays; otherwise the first stay's property code is used.
        /// </summary>
        private static string GetHotelCodeFromXml(HotelReservation res)
        {
            if (!res.RoomStays.RoomStay.Any())
            {
                return null;
            }
            return res.RoomStays.RoomStay.First().BasicPropertyInfo.HotelCode;
        }

        /// <summary>
        /// Takes the first "&lt;!-- RUID: [...] --&gt;" comment and strips the wrapper, leaving
        /// only the text between the brackets. Returns null when there is none.
        /// </summary>
        private static string GetRuid(string originalFullXml)
        {
            var regexResult = Regex.Matches(originalFullXml, @"(<!-- RUID: \[.*?\] -->)");
            if (regexResult.Count == 0)
            {
                return null;
            }
            return regexResult[0].Value.Replace("<!-- RUID: [", "").Replace("] -->", "");
        }

        private static string GetReservationXml(string originalFullXml, string reservationId, TokenizedCreditCard tokenizedCreditCard, DateTime receivedAt, string requestId)
        {
            var resFound = false;
            // Every element lookup below must carry the OTA namespace or it finds nothing.
            var xmlns = (XNamespace)"http://www.opentravel.org/OTA/2003/05";

            var reservationXml = XElement.Parse(originalFullXml);
            var resIds = reservationXml
                .Descendants(xmlns + "HotelReservationID")
                .Where(x => (string)x.Attribute("ResID_Value") == reservationId);
            // A reservation with no HotelReservation ancestor is taken from a HotelResModify;
            // resFound then selects the modify-style wrapper further down.
            var singleRes = resIds.Ancestors(xmlns + "HotelReservation").FirstOrDefault();
            if (singleRes == null)
            {
                resFound = true;
                singleRes = resIds.Ancestors(xmlns + "HotelResModify").FirstOrDefault();
            }
            // The number on each payment card is replaced in the element that goes into the stored
            // copy, along with its series code.
            var paymentCards = singleRes.Descendants(xmlns + "PaymentCard");
            if (paymentCards != null)
            {
                foreach (var paymentCard in paymentCards)
                {
                    if (paymentCard.Attribute("CardNumber") != null)
                    {
                        // With a token, the token's masked number is written; if tokenizing
                        // returned nothing or failed, sixteen asterisks are written.
                        paymentCard.Attribute("CardNumber").Value = tokenizedCreditCard == null ? "****************" : tokenizedCreditCard.MaskedPan;
                    }
                    if (paymentCard.Attribute("SeriesCode") != null)
                    {
                        paymentCard.Attribute("SeriesCode").Value = "***";
                    }
                }
            }
            XElement root;
            if (resFound)
            {
                // The wrapper's TimeStamp is ReceivedAt in sortable "s" format, so the copy parses
                // like a one-reservation response.
                root = new XElement(xmlns + "OTA_HotelResModifyNotifRQ", new XAttribute("TimeStamp", receivedAt.ToString("s", CultureInfo.InvariantCulture)));
                var hotelReservations = new XElement(xmlns + "HotelResModifies");
                hotelReservations.Add(singleRes);
                root.Add(hotelReservations);
            }
            else
            {
                root = new XElement(xmlns + "OTA_HotelResNotifRQ", new XAttribute("TimeStamp", receivedAt.ToString("s", CultureInfo.InvariantCulture)));
                var hotelReservations = new XElement(xmlns + "HotelReservations");
                hotelReservations.Add(singleRes);
                root.Add(hotelReservations);
            }
            // The RUID comment is added after the root, so GetRuid can read it back from the
            // stored copy; a null request id leaves empty brackets.
            return root.ToString() + $"<!-- RUID: [{requestId}] -->";
        }

        /// <summary>
        /// Tokenizing errors are logged and swallowed, so the reservation still maps;
        /// TokenizedCreditCard is then null.
        /// </summary>
        private TokenizedCreditCard GetTokenizedCreditCard(HotelReservation res)
        {
            TokenizedCreditCard tokenizedCreditCard = null;
            try
            {
                tokenizedCreditCard = TokenizeCreditCard(res);
            }
            catch (Exception ex)
            {
                _log.Error("Tokenizing payment card failed", ex);
            }
            return tokenizedCreditCard;
        }

        /// <summary>
        /// Falls back to the creation date, read as UTC, when the reservation has no
        /// LastModifyDateTime.
        /// </summary>
        private static DateTime? GetLastModified(HotelReservation res)
        {
            DateTime? lastModified;
            lastModified = null;
            if ((res.LastModifyDateTime == null))
            {
                lastModified = DateTime.Parse(res.ResGlobalInfo.HotelReservationIDs.HotelReservationID.First().ResID_Date + "Z", CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal);
            }
            else
            {
                lastModified = DateTime.Parse(res.LastModifyDateTime, CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal);
            }
            return lastModified;
        }

        /// <summary>
        /// A modify notice with no room stays is reported as Cancellation; new reservations keep
        /// their status.
        /// </summary>
        private static ChannelReservationStatus GetStatus(HotelReservation res, ChannelReservationStatus status)
        {
            if (status == ChannelReservationStatus.Modify && !res.RoomStays.RoomStay.Any())
            {
                status = ChannelReservationStatus.Cancellation;
            }
            return status;
        }

        /// <summary>
        /// Rooms already exclude the prices of their linked services, so those are added back
        /// through each room's Services, which include non-VAT taxes. Reservation-level services
        /// left unlinked are added once. Example: stay 200 with linked services 20 and 10 gives
        /// room 170, then 170 + 0 + 30 = 200 plus any taxes.
        /// </summary>
        private decimal GetTotal(HotelReservation res, List<ChannelService> services, IEnumerable<ChannelRoom> rooms)
        {
            var totalRoomAmount = rooms.Sum(r => r.Total);
            var totalServiceAmount = services.Sum(x => x.Price);
            var totalServicesAmount = rooms.SelectMany(x => x.Services).Sum(x => x.Price);
            return totalRoomAmount + totalServiceAmount.GetValueOrDefault() + totalServicesAmount.GetValueOrDefault();
        }

        /// <summary>
        /// Returns null without tokenizing when there are no room stays or no payment card in the
        /// guarantee.
        /// </summary>
        private TokenizedCreditCard TokenizeCreditCard(HotelReservation res)
        {
            if (!res.RoomStays.RoomStay.Any())
            {
                return null;
            }
            if (res.ResGlobalInfo.Guarantee?.GuaranteesAccepted?.GuaranteeAccepted?.PaymentCard == null)
            {
                return null;
            }
            IHaveConnectionString currentConnection = null;
            try
            {
                // A failed resolve is ignored and handled like a missing registration.
                currentConnection = _container.Resolve<IHaveConnectionString>();
            }
            catch { }

            if (currentConnection == null)
            {
                // Without a connection in the injected container, a temporary one is set up for
                // the hotel's account and disposed once tokenizing returns.
                using (IUnityContainer container = new UnityContainer())
                {
                    SetupDIContainer(container, res);
                    return TokenizeCreditCardWithCcv(res, container);
                }
            }
            else
            {
                return TokenizeCreditCardWithCcv(res, _container);
            }
        }

        private static TokenizedCreditCard TokenizeCreditCardWithCcv(HotelReservation res, IUnityContainer container)
        {
            // The API key is read from settings on the connection this container resolves.
            var ccvRepository = container.Resolve<ISettingsController>();
            var cache = container.Resolve<ICacheClient>();
            var paymentCard = res.ResGlobalInfo.Guarantee.GuaranteesAccepted.GuaranteeAccepted.PaymentCard;
            var ccvApiKey = ccvRepository.GetSettings().CcvApiKey;
            // A blank API key means tokenizing is skipped and null is returned.
            if (string.IsNullOrWhiteSpace(ccvApiKey))
            {
                return null;
            }
            var customerReference = "Creditcard Booking.com reservation " + res.ResGlobalInfo.HotelReservationIDs.HotelReservationID.First().ResID_Value;
            var ccvController = new CcvPaymentProvider();
            // ExpireDate is read as two month digits followed by two year digits, so "0827" gives
            // month "08" and year "27".
            var expirationMonth = paymentCard.ExpireDate.Substring(0, 2);
            var expirationYear = paymentCard.ExpireDate.Substring(2, 2);
            // CurrentBalance is scaled by its DecimalPlaces; with no balance, no amount is sent.
            var requestAmount = paymentCard.CurrentBalance != null ? GetDecimal(paymentCard.CurrentBalance, paymentCard.DecimalPlaces) : (decimal?)null;
            var result = ccvController.TokenizeCreditCard(ccvApiKey, customerReference, paymentCard.CardNumber, expirationYear, expirationMonth, paymentCard.CardHolderName, cache, requestAmount, paymentCard.EffectiveDate != null);
            return result;
        }

        /// <summary>
        /// Builds a standalone container for the account that owns this hotel code, read from the
        /// first room stay. IConfiguration is taken from the injected container, and the
        /// connection's Server and Database are set from the account.
        /// </summary>
        private void SetupDIContainer(IUnityContainer container, HotelReservation res)
        {
            var hotelCode = res.RoomStays.RoomStay.First().BasicPropertyInfo.HotelCode;
            container.RegisterInstance(container);
            container.RegisterInstance(_container.Resolve<IConfiguration>());
            new Garrofen.Messaging.DIContainerConfiguration().Configure(container);
            new Garrofen.Business.DIContainerConfiguration().Configure(container);
            new Gateways.DIContainerConfiguration().Configure(container);
            // Registers a Redis pool so ICacheClient can be resolved for the payment provider.
            container.RegisterInstance<IRedisClientsManager>(new RedisManagerPool("<redis-password>@redis-cache.example:6379?ssl=false"));
            container.RegisterFactory<ICacheClient>((c => { return c.Resolve<IRedisClientsManager>().GetCacheClient(); }), new ContainerControlledTransientManager());
            container.RegisterType<IUnitOfWork, UnitOfWork>(new HierarchicalLifetimeManager(), new InjectionConstructor(typeof(IHaveConnectionString)));
            container.RegisterType<IProvideHttpContextEntry, NullProvideHttpContextEntry>(new TransientLifetimeManager());
            // Container-controlled lifetime makes both Resolve calls below return the same
            // connection, so Server and Database land on one instance.
            container.RegisterType<IHaveConnectionString, CurrentConnection>(new ContainerControlledLifetimeManager());
            // Picks the first account whose Booking.com hotel codes contain the code; none found
            // is an error.
            var account = container.Resolve<IAccountGateway>().GetAccounts().Where(x => x.BookingComHotelCodes != null && x.BookingComHotelCodes.Contains(hotelCode)).FirstOrDefault();
            if (account == null)
            {
                throw new InvalidOperationException("Account not found with hotelCode " + hotelCode);
            }
            container.Resolve<IHaveConnectionString>().Server = account.Server;
            container.Resolve<IHaveConnectionString>().Database = account.Database;
        }

        /// <summary>
        /// Joins the comment texts between line breaks, then the flag names, each set ending in a
        /// line break. With neither present, the result is an empty string.
        /// </summary>
        private string GetComment(HotelReservation res)
        {
            string departureTime = "";
            if (res.ResGlobalInfo.Comments != null && res.ResGlobalInfo.Comments.Comment.Any())
            {
                departureTime += Environment.NewLine + String.Join(Environment.NewLine, res.ResGlobalInfo.Comments?.Comment.Select(y => y.Text)) + Environment.NewLine;
            }
            if (res.TPA_Extensions?.Flags?.Flag != null && res.TPA_Extensions.Flags.Flag.Any())
            {
                departureTime += String.Join(Environment.NewLine, res.TPA_Extensions.Flags.Flag.Select(x => x.Name)) + Environment.NewLine;
            }
            return departureTime;
        }

        /// <summary>
        /// Only exact "yyyy-MM-dd" is accepted; any time part makes parsing throw.
        /// </summary>
        private DateTime ParseDate(string dateTimeString)
        {
            return DateTime.ParseExact(dateTimeString, "yyyy-MM-dd", CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// Maps one room stay and moves its linked services from the reservation-level list into
        /// the room. End is the day after the last nightly rate's date, so three consecutive rates
        /// give three nights.
        /// </summary>
        private ChannelRoom MapToRoomAndRemoveFromServices(RoomStay roomStay, List<ChannelService> services)
        {
            var guestCount = int.Parse(roomStay.GuestCounts.GuestCount.First().Count);
            var reservationStart = ParseDate(roomStay.RoomRates.RoomRate.First().EffectiveDate);
            var reservationEnd = ParseDate(roomStay.RoomRates.RoomRate.Last().EffectiveDate).AddDays(1);
            decimal total;
            // After-tax total is used when present, otherwise before-tax, scaled by DecimalPlaces.
            total = roomStay.Total.AmountAfterTax != null ? GetDecimal(roomStay.Total.AmountAfterTax, roomStay.Total.DecimalPlaces) : GetDecimal(roomStay.Total.AmountBeforeTax, roomStay.Total.DecimalPlaces);
            // Services are linked through the stay's ServiceRPH values matched to each service's
            // identifier; without ServiceRPHs none are linked.
            var serviceList = services.Where(x => roomStay.ServiceRPHs.ServiceRPH != null && roomStay.ServiceRPHs.ServiceRPH.Select(y => y.RPH).Contains(x.Identifier)).ToList();
            // Linked service prices are subtracted from the stay total below, so Total covers the
            // room alone.
            var servicesAmount = serviceList.Select(x => x.Price ?? 0).Sum();
            foreach (var service in serviceList)
            {
                // Removed so GetTotal does not count these services again at reservation level.
                services.Remove(service);
            }
            // Non-VAT taxes are added to the room's services after the subtraction, so they are
            // not taken out of the room total.
            serviceList.AddRange(GetTaxesServices(roomStay, guestCount, reservationStart, reservationEnd));
            var room = new ChannelRoom
            {
                Start = reservationStart,
                End = reservationEnd,
                RoomCode = roomStay.RoomTypes.RoomType.RoomTypeCode,
                RoomDescription = roomStay.RoomTypes.RoomType.RoomDescription.Name,
                RatePlanCode = roomStay.RoomRates.RoomRate.First().RatePlanCode,
                Total = total - servicesAmount,
                CommissionTotal = GetDecimal(roomStay.RatePlans.RatePlan.Commission.CommissionPayableAmount.Amount, roomStay.RatePlans.RatePlan.Commission.CommissionPayableAmount.DecimalPlaces),
                GuestCount = guestCount,
                GuestIdentifiers = roomStay.ResGuestRPHs.ResGuestRPH.Select(x => x.RPH),
                Comment = roomStay.RoomTypes.RoomType.RoomDescription.MealPlan,
                Services = serviceList,
                SpecialRequests = roomStay.SpecialRequests?.SpecialRequest?.Select(x => x.Name + ": " + x.Text),
                Rates = roomStay.RoomRates.RoomRate.Select(x => new ChannelRate
                {
                    Start = ParseDate(x.EffectiveDate),
                    Total = GetRoomRateTotal(x),
                    RatePlanCode = x.RatePlanCode
                }).ToList(),
                Promotion = new ChannelPromotion
                {
                    Name = roomStay.RoomRates.TPA_Extensions.RateRewrite?.FromName,
                    Description = roomStay.RoomRates.TPA_Extensions.BookingCondition
                }
            };
            // Stays null when the stay has no cancel penalties.
            room.CancellationPenalties = roomStay?.CancelPenalties?.CancelPenalty?.Select(x => GetCancelPenalties(x));
            return room;
        }

        /// <summary>
        /// Uses only the first Rate of the room rate, preferring after-tax over before-tax.
        /// </summary>
        private decimal GetRoomRateTotal(RoomRate x)
        {
            if (x.Rates.Rate.First().Total.AmountAfterTax != null)
            {
                return GetDecimal(x.Rates.Rate.First().Total.AmountAfterTax, x.Rates.Rate.First().Total.DecimalPlaces);
            }
            return GetDecimal(x.Rates.Rate.First().Total.AmountBeforeTax, x.Rates.Rate.First().Total.DecimalPlaces);
        }

        /// <summary>
        /// Treats AmountPercent as a percentage only when it has neither DecimalPlaces nor
        /// CurrencyCode, and keeps the number as given. Otherwise it is scaled and rounded to
        /// cents: "15000" with DecimalPlaces "2" gives 150.00.
        /// </summary>
        private ChannelCancellationPenalties GetCancelPenalties(CancelPenalty x)
        {
            ChannelCancellationPenalties cancelPenalty = new ChannelCancellationPenalties();
            cancelPenalty.PolicyCode = x.PolicyCode;
            if (x.From != null)
            {
                cancelPenalty.From = DateTime.Parse(x.From, CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal);
            }
            if (x.Until != null)
            {
                cancelPenalty.Until = DateTime.Parse(x.Until, CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal);
            }
            cancelPenalty.IsAmountPercentage = x.AmountPercent != null && x.AmountPercent.DecimalPlaces == null && x.AmountPercent.CurrencyCode == null;
            if (x.AmountPercent != null && cancelPenalty.IsAmountPercentage)
            {
                cancelPenalty.Amount = decimal.Parse(x.AmountPercent.Amount);
            }
            else if (x.AmountPercent != null)
            {
                decimal amount = GetDecimal(x.AmountPercent.Amount, x.AmountPercent.DecimalPlaces);
                cancelPenalty.Amount = decimal.Round(amount, 2, MidpointRounding.AwayFromZero);
            }
            return cancelPenalty;
        }

        /// <summary>
        /// Codes other than the three listed, including null, map to Per_Booking.
        /// </summary>
        private ChannelPricingType GetChannelPricingType(string chargeFrequency)
        {
            switch (chargeFrequency)
            {
                case "21": return ChannelPricingType.Per_Month;

                case "20": return ChannelPricingType.Per_Day;

                case "19": return ChannelPricingType.Per_Night;

                default: return ChannelPricingType.Per_Booking;
            }
        }

        /// <summary>
        /// Each tax whose code is not in the excluded list becomes a room service with the room's
        /// guest count and night count. Prices run through RoundPrice as the sequence is
        /// enumerated.
        /// </summary>
        private IEnumerable<ChannelService> GetTaxesServices(RoomStay roomStay, int guestCount, DateTime start, DateTime end)
        {
            var vatCodes = new List<string> { "19", "36" }; // 19 = VAT, 36 = VAT (USA)
            return roomStay
                .Total
                .Taxes
                .Tax.
                Where(x => !vatCodes.Contains(x.Code))
                .Select(x =>
                {
                    var service = new ChannelService
                    {
                        Description = x.TaxDescription.Text,
                        Price = GetDecimal(x.Amount, x.DecimalPlaces),
                        PricingType = GetChannelPricingType(x.ChargeFrequency),
                        GuestCount = guestCount,
                        Nights = (end - start).Days,
                        IsInclusive = x.Type == "Inclusive"
                    };
                    return RoundPrice(service);
                });
        }

        /// <summary>
        /// The description comes from the service type name, falling back to the first fee's
        /// description. Guest and night counts are read from comments with those exact names;
        /// unparseable or missing values stay null.
        /// </summary>
        private ChannelService MapToService(Service service)
        {
            var channelService = new ChannelService();

            string description = service.TPA_Extensions?.ServiceExtraIdentificationInfo?.ServiceTypeName;
            if (description == null)
            {
                description = service.ServiceDetails.Fees?.Fee?.FirstOrDefault()?.Description.Text;
            }
            channelService.Description = description;

            channelService.GuestCount = TryParseOrNull<int>(int.TryParse, service.ServiceDetails.Comments?.Comment?.Where(y => y.Name == "Guest count")?.FirstOrDefault()?.Text);
            channelService.Price = TryParseOrNull<decimal>(decimal.TryParse, service.Price?.Total?.AmountAfterTax);
            // A null pricing type becomes 0; otherwise the numeric string is cast straight to the
            // enum.
            channelService.PricingType = service.ServicePricingType == null ? 0 : (ChannelPricingType)int.Parse(service.ServicePricingType);
            channelService.Nights = TryParseOrNull<int>(int.TryParse, service.ServiceDetails.Comments?.Comment?.Where(y => y.Name == "Night count")?.FirstOrDefault()?.Text);
            channelService.Identifier = service.ServiceRPH;
            return RoundPrice(channelService);
        }

        /// <summary>
        /// Matches the int.TryParse and decimal.TryParse overloads that take a style and a format
        /// provider.
        /// </summary>
        private delegate bool TryParseDelegate<T>(string str,
                                                  NumberStyles style,
                                                  IFormatProvider provider,
                                                  out T value);

        /// <summary>
        /// Rounds to cents and tracks the residue. When the residue reaches a cent, it is added to
        /// this price and removed from the residue. Example: 3.333 gives 3.33 with residue 0.003; a
        /// second 3.333 makes the residue 0.006, which rounds to 0.01, so that price becomes 3.34
        /// and the residue becomes -0.004. A null price is stored as a rounded zero.
        /// </summary>
        private ChannelService RoundPrice(ChannelService service)
        {
            var orignal = service.Price.GetValueOrDefault();
            var value = decimal.Round(orignal, 2, MidpointRounding.AwayFromZero);
            roundingLeftOver += (orignal - value);
            var leftover = decimal.Round(roundingLeftOver, 2, MidpointRounding.AwayFromZero);
            if (leftover == 0.01M || leftover == -0.01M)
            {
                value += leftover;
                roundingLeftOver -= leftover;
            }
            service.Price = value;
            return service;
        }

        private static T? TryParseOrNull<T>(TryParseDelegate<T> parse, string str) where T : struct
        {
            T value;
            // Uses "en-US" and NumberStyles.Any, so "1,234.50" parses as 1234.50.
            bool success = parse(str, NumberStyles.Any, new CultureInfo("en-US"), out value);
            return success ? value : (T?)null;
        }

        /// <summary>
        /// Returns zero for a null amount. Otherwise it divides by ten to the power of
        /// DecimalPlaces: "12345" with "2" gives 123.45, and "0" leaves the amount unchanged. A
        /// null DecimalPlaces with an amount makes double.Parse throw.
        /// </summary>
        private static decimal GetDecimal(string amountString, string decimalPlacesString)
        {
            if (amountString == null)
            {
                return decimal.Zero;
            }
            var amount = decimal.Parse(amountString);
            var decimalPlaces = double.Parse(decimalPlacesString);
            if (decimalPlaces == 0)
            {
                return amount;
            }
            return amount / (decimal)Math.Pow(10, decimalPlaces);
        }

        /// <summary>
        /// Name fields are read directly; phone, address fields and country code use null checks
        /// and are null when those parts are missing.
        /// </summary>
        private ChannelPerson GetPerson(Customer customer, string guestIdentifier = null)
        {
            return new ChannelPerson
            {
                GivenName = customer.PersonName.GivenName,
                Surname = customer.PersonName.Surname,
                PhoneNumber = customer.Telephone?.PhoneNumber,
                Email = customer.Email,
                AddressLine = customer.Address?.AddressLine,
                CityName = customer.Address?.CityName,
                PostalCode = customer.Address?.PostalCode,
                CountryCode = customer.Address?.CountryName.Code,
                CompanyName = customer.Address?.CompanyName,
                GuestIdentifier = guestIdentifier
            };
        }

        /// <summary>
        /// Guest counts with AgeQualifyingCode "8" become children; the result is null when
        /// GuestCounts is absent.
        /// </summary>
        private IEnumerable<ChannelChild> GetChildren(ResGlobalInfo resGlobalInfo)
        {
            return resGlobalInfo.GuestCounts?.GuestCount?.Where(x => x.AgeQualifyingCode == "8").Select(x => new ChannelChild
            {
                Count = int.Parse(x.Count),
                Age = int.Parse(x.Age)
            });
        }

        /// <summary>
        /// An empty Success element together with the reservation ids forms the acknowledgement;
        /// errors in the reply are thrown by PostToClientAsync.
        /// </summary>
        public async Task ConfirmImportNewReservationsSuccess(IEnumerable<ChannelReservation> reservations)
        {
            var responseRq = new OTA_HotelResNotifRS
            {
                Success = string.Empty,
                HotelReservations = new HotelReservations
                {
                    HotelReservation = reservations.Select(x => new HotelReservation
                    {
                        ResGlobalInfo = GetResGlobalInfoForSuccess(x)
                    }).ToList()
                }
            };
            await PostToClientAsync(GetNewReservationsUri, responseRq);
        }

        public async Task ConfirmImportModifiedReservationsSuccess(IEnumerable<ChannelReservation> reservations)
        {
            var responseRq = new OTA_HotelResModifyNotifRS
            {
                Success = string.Empty,
                HotelResModifies = new HotelResModifies
                {
                    HotelResModify = reservations.Select(x => new HotelResModify
                    {
                        ResGlobalInfo = GetResGlobalInfoForSuccess(x)
                    }).ToList()
                }
            };
            await PostToClientAsync(GetModifiedReservationsUri, responseRq);
        }

        private ResGlobalInfo GetResGlobalInfoForSuccess(ChannelReservation reservation)
        {
            return new ResGlobalInfo
            {
                HotelReservationIDs = new HotelReservationIDs
                {
                    HotelReservationID = new List<HotelReservationID>
                    {
                        new HotelReservationID
                        {
                            // Id is converted with ToString, so whatever value mapping stored is
                            // echoed back as ResID_Value.
                            ResID_Value = reservation.Id.ToString(),
                            ResID_Source = "BOOKING.COM",
                            ResID_Type = "14"
                        }
                    }
                }
            };
        }

        /// <summary>
        /// Every reservation is reported with the same error code and text. The nested initializer
        /// sets Error on the Errors object the response already holds rather than creating one.
        /// </summary>
        public async Task ConfirmImportNewReservationsFailure(IEnumerable<ChannelReservation> reservations)
        {
            var responseRq = new OTA_HotelResNotifRS
            {
                Errors =
                {
                    Error = reservations.Select(x => new Error
                    {
                        Code = "193",
                        RecordID = x.Id.ToString(),
                        ShortText = "Importing new reservations failed"
                    }).ToList()
                }
            };
            await PostToClientAsync(GetNewReservationsUri, responseRq);
        }

        public async Task ConfirmImportModifiedReservationsFailure(IEnumerable<ChannelReservation> reservations)
        {
            var responseRq = new OTA_HotelResModifyNotifRS
            {
                Errors =
                {
                    Error = reservations.Select(x => new Error
                    {
                        Code = "193",
                        RecordID = x.Id.ToString(),
                        ShortText = "Importing modified reservations failed"
                    }).ToList()
                }
            };
            await PostToClientAsync(GetModifiedReservationsUri, responseRq);
        }

        /// <summary>
        /// Requests the URI and parses it as the expected message type T. If that fails for any
        /// reason, the same URI is requested again and parsed as response type U to read its
        /// errors. The method always throws in that case, with the error texts when present.
        /// </summary>
        private async Task<BookingComClientResponse<T>> GetFromClient<T, U>(string uri)
            where U : IOtaResponse
        {
            var secureClient = _bookingComClientProvider.GetSecureClient();
            try
            {
                return await secureClient.GetAsync<T>(uri);
            }
            catch (Exception)
            {
                // This is a second request to the same URI, not a reparse of the first body.
                var parsedResponse = await secureClient.GetAsync<U>(uri);
                if (parsedResponse.ParsedResponse.Errors != null)
                {
                    _log.Error($"Errors:\n{JsonConvert.SerializeObject(parsedResponse.ParsedResponse.Errors)}");
                    throw new InvalidOperationException("BookingComReservationsGateway: " + String.Join("\n", parsedResponse.ParsedResponse.Errors.Error.Select(x => x.ShortText)));
                }
                _log.Error("Request was unsuccessful and no errors parsed from response");
                throw new InvalidOperationException();
            }
        }

        /// <summary>
        /// Posts the message and parses the reply as the same type. Errors in the reply are logged
        /// with the request and thrown; a reply with neither errors nor Success also throws.
        /// </summary>
        private async Task PostToClientAsync<T>(string uri, T request) where T : IOtaResponse
        {
            var client = _bookingComClientProvider.GetSecureClient();
            var parsedResponse = await client.PostAsync<T, T>(uri, request);
            if (parsedResponse.ParsedResponse.Errors != null)
            {
                _log.Error($"Errors:\n{JsonConvert.SerializeObject(parsedResponse.ParsedResponse.Errors)}\nRequest:\n{JsonConvert.SerializeObject(request)}");

                throw new InvalidOperationException("BookingComReservationsGateway: " + String.Join("\n", parsedResponse.ParsedResponse.Errors.Error.Select(x => x.ShortText)));
            }
            if (parsedResponse.ParsedResponse.Success == null)
            {
                _log.Error("Request was unsuccessful and no errors parsed from response");
                throw new InvalidOperationException();
            }
        }
    }
}
