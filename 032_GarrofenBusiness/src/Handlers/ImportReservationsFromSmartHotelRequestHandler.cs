/*
 * Turns reservations from a hotel channel into ChannelReservation objects and passes them on for
 * import. Handle takes its input from one of three sources: a live fetch using stored settings, a
 * response object carried in the request, or raw XML carried in the request. It then maps each
 * hotel reservation's customer, rooms, guests, daily rates and services, using the channel's
 * service catalogue (fetched once per call) to name services. Booked reservations go to one queue
 * and modified or cancelled ones to another, each list as a single JSON message, and every queued
 * reservation is then reported back to the channel.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Xml.Linq;
using Garrofen.Business.Controllers;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Properties;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Gateways.Interfaces;
using Garrofen.Gateways.Interfaces.ChannelManagers;
using Garrofen.Gateways.Interfaces.StorageQueue;
using Garrofen.Messaging.Interfaces;
using Garrofen.Shared;
using Newtonsoft.Json;
using SmartHotelClasses.Classes;
using SmartHotelClasses.Classes.Dto;
using ServiceStack;
using ServiceStack.Logging;
using ServiceStack.Caching;
using GetReservationResponse = SmartHotelClasses.Classes.GetReservationResponse;
using Service = SmartHotelClasses.Classes.Dto.Service;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Runs as an async handler for ImportReservationsFromSmartHotelRequest. The fields are set
    /// once in the constructor, and the reservation lists are built fresh inside each Handle call.
    /// </summary>
    public class ImportReservationsFromSmartHotelRequestHandler: IHandleAsync<ImportReservationsFromSmartHotelRequest>
    {
        private readonly IUnitOfWork _UnitOfWork;
        private readonly ISettingsController _settingsController;
        private readonly ICacheClient _cacheClient;
        /// <summary>
        /// Both queues come from the same provider, keyed by gateway type. Reservations with status
        /// book go to the new-reservations queue, and modify and cancel both go to the
        /// modified-reservations queue.
        /// </summary>
        private readonly IStorageQueueGateway _newReservationsQueue;
        private readonly IStorageQueueGateway _modifiedReservationsQueue;
        private readonly ILog _Logger;
        private readonly IDispatcher _dispatcher;

        public ImportReservationsFromSmartHotelRequestHandler(IUnitOfWork unitOfWork, ISettingsController settingsController, IStorageQueueGatewayProvider queueProvider, ICacheClient cacheClient, IDispatcher dispatcher)
        {
            _newReservationsQueue = queueProvider.GetQueue(StorageQueueGatewayType.NewReservations);
            _modifiedReservationsQueue = queueProvider.GetQueue(StorageQueueGatewayType.ModifiedReservations);
            _settingsController = settingsController;
            _cacheClient = cacheClient;
            _dispatcher = dispatcher;
            _UnitOfWork = unitOfWork;
            _Logger = LogManager.GetLogger(GetType());
        }

        public async Task Handle(ImportReservationsFromSmartHotelRequest message)
        {
            var settings = _settingsController.GetSettings();
            // Without a password or hotel code no channel call can be made, so the handler returns
            // before logging or fetching anything.
            if (string.IsNullOrWhiteSpace(settings.SmartHotelPassword) || string.IsNullOrWhiteSpace(settings.SmartHotelHotelCode))
            {
                return;
            }

            _Logger.Info($"ImportReservationsFromSmartHotelRequestHandler for {settings.Naam}", message);

            GetReservationResponse result = null;

            // The request's content picks the source. An empty request fetches live from the
            // channel, a Reservation object is used as is, and otherwise the XML is parsed.
            // Reservation takes precedence if both Xml and Reservation are set.
            if (string.IsNullOrWhiteSpace(message.Xml) && message.Reservation == null)
            {
                result = SmartHotelClasses.Classes.SmartHotelController.GetReservations(settings.SmartHotelHotelCode, settings.SmartHotelAgentSine, settings.SmartHotelPassword.Decrypt(), settings.SmartHotelUrl, settings.SmartHotelAPIKey.Decrypt());
            }
            else if (message.Reservation != null)
            {
                result = (GetReservationResponse)message.Reservation;
            }
            else
            {
                // The OTA response's TimeStamp becomes ReceivedAt on every mapped reservation. If
                // it is missing, the current UTC time is used instead.
                var xmlResult = XmlConverter<OTA_ResRetrieveRS>.ToObject(message.Xml);
                result = new GetReservationResponse
                {
                    HotelReservations = xmlResult?.ReservationsList?.HotelReservation,
                    OriginalXml = message.Xml,
                    TimeStamp = xmlResult.TimeStamp == null ? DateTime.UtcNow : DateTime.Parse(xmlResult.TimeStamp)
                };
            }

            // This covers a failed parse, an empty fetch, or a response without a reservations
            // list. In each case nothing is queued and no services are fetched.
            if (result?.HotelReservations == null)
            {
                return;
            }
            // The service catalogue is fetched once and reused for every reservation, so that
            // booked services can be matched to a catalogue entry by ID or inventory code.
            var services = SmartHotelClasses.Classes.SmartHotelController.GetServices(settings.SmartHotelHotelCode, settings.SmartHotelAgentSine, settings.SmartHotelPassword.Decrypt(), settings.SmartHotelUrl, settings.SmartHotelAPIKey.Decrypt());

            var newList = new List<ChannelReservation>();
            var modifiedList = new List<ChannelReservation>();

            foreach (var reservation in result.HotelReservations)
            {
                var json = reservation.ToJson();
                // The card number is masked only in the JSON copy used for logging. The
                // reservation object keeps the full number for tokenizing further down.
                var cardNumber = reservation?.ResGlobalInfo?.Guarantee?.GuaranteesAccepted?.GuaranteeAccepted?.PaymentCard?.CardNumber;
                if (!string.IsNullOrEmpty(cardNumber))
                {
                    json = json.Replace(cardNumber, "****");
                }
                // The Split extension is called with 30000, and each piece is logged with its
                // index so that a long reservation spreads over several log entries.
                var jsonArray = json.Split(30000).ToArray();

                for (var i = 0; i < jsonArray.Count(); i++)
                {
                    _Logger.Info($"Retreived reservation for SmartHotel ({i}): {jsonArray[i]}");
                }

                // A reservation that throws anywhere in this block is logged as fatal and skipped.
                // Reservations already added to the lists, and later ones in the loop, are not
                // affected.
                try
                {
                    var res = new ChannelReservation();
                    res.Id = reservation.ResGlobalInfo.HotelReservationIDs.GetReservationId();
                    res.PartnerId = reservation?.UniqueID?.ID;
                    res.UniqueID = reservation?.UniqueID?.ID;
                    res.ChannelType = ChannelType.SmartHotel;
                    res.HotelCode = _UnitOfWork.DatabaseName;
                    res.CreationDate = DateTime.Parse(reservation.CreateDateTime);
                    res.ReceivedAt = result.TimeStamp;
                    res.Currency = reservation.ResGlobalInfo.Total.CurrencyCode;
                    res.Start = DateTime.Parse(reservation.ResGlobalInfo.TimeSpan.Start).Date;
                    res.End = DateTime.Parse(reservation.ResGlobalInfo.TimeSpan.End).Date;
                    res.Customer = new ChannelPerson();
                    res.Customer.GivenName = reservation.ResGlobalInfo.Profiles.ProfileInfo.Profile.Customer?.PersonName?.GivenName;
                    res.Customer.Surname = reservation.ResGlobalInfo.Profiles.ProfileInfo.Profile.Customer?.PersonName?.Surname;
                    res.Customer.Email = reservation.ResGlobalInfo.Profiles.ProfileInfo.Profile.Customer?.Email;
                    var countriesDoc = System.Xml.Linq.XDocument.Parse(Resources.Landen);
                    // The country resource is matched case-insensitively on land_code against the
                    // customer's CountryName, and the land_nederlands text of the first match is
                    // used.
                    var countryCode = countriesDoc.Elements("dataroot").Elements("Landen")
                        .Where(l => l.Element("land_code").Value.ToLower() == reservation.ResGlobalInfo.Profiles.ProfileInfo.Profile.Customer?.Address?.CountryName?.ToLower()).Select(l => l.Element("land_nederlands").Value).FirstOrDefault();
                    // No match, or a missing country, falls back to the literal "Nederland".
                    if (string.IsNullOrWhiteSpace(countryCode))
                    {
                        res.Customer.CountryCode = "Nederland";
                    }
                    else
                    {
                        res.Customer.CountryCode = countryCode;
                    }

                    res.Customer.PhoneNumber = reservation.ResGlobalInfo.Profiles.ProfileInfo.Profile.Customer?.Telephone?.PhoneNumber;
                    res.Customer.AddressLine = reservation.ResGlobalInfo.Profiles.ProfileInfo.Profile.Customer?.Address?.AddressLine;
                    res.Customer.PostalCode = reservation.ResGlobalInfo.Profiles.ProfileInfo.Profile.Customer?.Address?.PostalCode;
                    res.Customer.CityName = reservation.ResGlobalInfo.Profiles.ProfileInfo.Profile.Customer?.Address?.CityName;
                    res.Customer.CompanyName = reservation.ResGlobalInfo.Profiles.ProfileInfo.Profile.Customer?.Address?.CompanyName;
                    // All comment texts are joined with a newline between them.
                    res.Comment = reservation.ResGlobalInfo.Comments.Comment.Select(c => c.Text).Join(Environment.NewLine);

                    var chRooms = new List<ChannelRoom>();
                    res.Source = reservation.ResGlobalInfo.HotelReservationIDs.GetReservationSourceContext();

                    var pax = new List<ChannelPerson>();

                    // The pax list is shared by all room stays of this reservation, so placeholder
                    // guest numbers continue across rooms.
                    foreach (var roomstay in reservation.RoomStays.RoomStay)
                    {
                        // A room stay is skipped only when it has no room type code and also
                        // starts on 1900-01-01. Either condition alone still produces a room.
                        if (roomstay.RoomTypes.RoomType.RoomTypeCode == null && roomstay.TimeSpan.Start == "1900-01-01")
                        {
                            continue;
                        }

                        var chRoom = new ChannelRoom()
                        {
                            RoomCode = roomstay.RoomTypes.RoomType.RoomTypeCode,
                            RoomDescription = roomstay.RoomTypes.RoomType.RoomDescription?.Name,
                            Start = DateTime.Parse(roomstay.TimeSpan.Start).Date,
                            End = DateTime.Parse(roomstay.TimeSpan.End).Date,
                            RatePlanCode = roomstay.RoomRates.RoomRate.FirstOrDefault()?.RatePlanCode,
                            Total = StringToDecimal(roomstay.Total.AmountAfterTax),
                            Services = new List<ChannelService>(),
                            GuestCount = 0,
                        };

                        var guestIdentifiers = new List<string>();

                        // Each GuestCount entry adds its Count to the room's total and creates
                        // that many guests. The index i restarts at zero for each entry, so every
                        // entry looks up RPH references from the start of the room's RPH list.
                        foreach (var g in roomstay.GuestCounts.GuestCount)
                        {
                            chRoom.GuestCount += int.Parse(g.Count);

                            for (var i = 0; i < int.Parse(g.Count); i++)
                            {
                                // A guest is taken from the reservation's ResGuests only when the
                                // room lists an RPH at this index and a ResGuest with that RPH
                                // exists. Otherwise a numbered placeholder is created.
                                if (roomstay.ResGuestRPHs.ResGuestRPH.Count > i)
                                {
                                    var resGuest = reservation.ResGuests.ResGuest.FirstOrDefault(gr => gr.ResGuestRPH == roomstay.ResGuestRPHs.ResGuestRPH[i].RPH);
                                    if (resGuest == null)
                                    {
                                        // Placeholder numbers follow the reservation-wide guest
                                        // count. For example, with two guests already in pax, the
                                        // next one becomes "Gast 3", with given name "Gast" and
                                        // surname "3".
                                        var count = pax.Count() + 1;
                                        guestIdentifiers.Add($"Gast {count}");
                                        pax.Add(new ChannelPerson()
                                        {
                                            GuestIdentifier = $"Gast {count}",
                                            GivenName = "Gast",
                                            Surname = count.ToString()
                                        });
                                    }
                                    else
                                    {
                                        guestIdentifiers.Add((roomstay.ResGuestRPHs.ResGuestRPH[i]).RPH);
                                        // Removing the matched guest from ResGuests means a later
                                        // room stay that points at the same RPH cannot pick it up
                                        // again, and gets a placeholder instead.
                                        reservation.ResGuests.ResGuest.Remove(resGuest);
                                        pax.Add(new ChannelPerson()
                                        {
                                            GuestIdentifier = resGuest.ResGuestRPH,
                                            GivenName = resGuest.Profiles.ProfileInfo.Profile.Customer.PersonName.GivenName,
                                            Surname = resGuest.Profiles.ProfileInfo.Profile.Customer.PersonName.Surname
                                        });
                                    }

                                }
                                else
                                {
                                    var count = pax.Count() + 1;
                                    guestIdentifiers.Add($"Gast {count}");
                                    pax.Add(new ChannelPerson()
                                    {
                                        GuestIdentifier = $"Gast {count}",
                                        GivenName = "Gast",
                                        Surname = count.ToString()
                                    });
                                }
                            }
                        }

                        chRoom.GuestIdentifiers = guestIdentifiers;

                        // Each day rate of every rate plan becomes a ChannelRate. Its date must be
                        // in yyyy-MM-dd form, and its amount is scaled by the rate's
                        // DecimalPlaces.
                        foreach (var rate in (roomstay.RoomRates?.RoomRate))
                        {
                            chRoom.Rates.AddRange(rate.Rates?.Rate?.Select(dayRate => new ChannelRate()
                            {
                                Start = ParseDate(dayRate.EffectiveDate),
                                Total = GetDecimal(dayRate.Base.AmountAfterTax, dayRate.Base.DecimalPlaces)
                            }).ToList());
                        }

                        chRooms.Add(chRoom);
                    }

                    res.Rooms = chRooms;
                    res.Guests = pax;

                    // Services are collected here, and any exception in the loop ends collection
                    // but keeps the services already added. An empty list is assigned when the
                    // reservation has no services element.
                    var services2 = new List<ChannelService>();
                    try
                    {
                        foreach (var service in reservation.Services.Service)
                        {
                            Service matchedService = null;
                            try
                            {
                                // The catalogue is matched by ID first, then by inventory code. A
                                // failure during matching is swallowed and treated as no match.
                                matchedService = services.Service.FirstOrDefault(s => s.ID == service.ID);
                                if (matchedService == null)
                                {
                                    matchedService = services.Service.FirstOrDefault(s => s.ServiceInventoryCode == service.ServiceInventoryCode);
                                }
                            }
                            catch
                            {
                                // ignore
                            }

                            if (matchedService != null)
                            {
                                services2.Add(new ChannelService()
                                {
                                    Description = matchedService.ServiceDetails.ServiceNames.ServiceName.FirstOrDefault().Text,
                                    Identifier = matchedService.ID,
                                    Price = StringToDecimal(service.Price.Base.AmountAfterTax),
                                    PricingType = matchedService.ServicePricingType == "None" ? ChannelPricingType.NotSpecified : (ChannelPricingType)Enum.Parse(typeof(ChannelPricingType), matchedService.ServicePricingType),
                                    Amount = int.Parse(service.Price.NumberOfUnits)
                                });
                            }
                            else
                            {
                                // Unmatched services fall back to the reservation's own data. When
                                // the service has no pricing type, its price and amount are both
                                // zero and its price fields are not read.
                                services2.Add(new ChannelService()
                                {
                                    Description = service.ServiceDetails.ServiceDescription == null ? service.ServiceInventoryCode : service.ServiceDetails.ServiceDescription.Text,
                                    Identifier = service.ServiceInventoryCode,
                                    Price = service.ServicePricingType == null ? 0 : StringToDecimal(service.Price.Base.AmountAfterTax),
                                    PricingType = service.ServicePricingType == null ? ChannelPricingType.NotSpecified : (ChannelPricingType)Enum.Parse(typeof(ChannelPricingType), service.ServicePricingType),
                                    Amount = service.ServicePricingType == null ? 0 : int.Parse(service.Price.NumberOfUnits)
                                });
                            }
                        }
                    }
                    catch (Exception)
                    {
                        // ignore
                    }

                    res.Services = services2;

                    res.OriginalXml = result.OriginalXml;

                    // Testing support
                    if (!string.IsNullOrWhiteSpace(message.Xml))
                    {
                        var chs = new List<ChannelReservation>();
                        chs.Add(res);
                        await _dispatcher.DispatchAsync(new ImportNewReservationsRequest()
                        {
                            Reservations = chs,
                        }).ConfigureAwait(false);
                        return;
                    }
                    else
                    {
                        try
                        {
                            // A tokenizing failure is logged but does not drop the reservation,
                            // which is still queued with no token.
                            res.TokenizedCreditCard = TokenizeCreditCardWithCcv(reservation);
                        }
                        catch (Exception)
                        {
                            _Logger.Error("Tokenizing payment card failed");
                        }

                        _Logger.Info("Adding reservation to log");
                        // The status is compared in lower case. A value other than book, modify or
                        // cancel leaves the reservation out of both lists, so it is neither queued
                        // nor reported back.
                        switch (reservation.ResStatus.ToLower())
                        {
                            case "book":
                                res.Status = ChannelReservationStatus.New;
                                newList.Add(res);
                                break;
                            case "modify":
                                res.Status = ChannelReservationStatus.Modified;
                                modifiedList.Add(res);
                                break;
                            case "cancel":
                                res.Status = ChannelReservationStatus.Cancelled;
                                modifiedList.Add(res);
                                break;
                        }
                    }
                }
                catch (Exception ex)
                {
                    _Logger.Fatal($"Exception occured while importing for {settings.SmartHotelAgentSine}", ex);
                }
            }

            await Task.CompletedTask;
            // The whole list goes into one queue message as JSON. The returned blob file name is
            // logged so that the batch can be traced.
            if (newList.Count > 0)
            {
                string newFileName = _newReservationsQueue.AddMessage(JsonConvert.SerializeObject(newList));
                _Logger.Info($"Queued item with blob filename {newFileName}");

                foreach (var r in newList)
                {
                    // Each reservation in the batch is reported back to the channel by its
                    // UniqueID, after the queue message has been added.
                    SmartHotelClasses.Classes.SmartHotelController.NotifyReservationRecievedNew(settings.SmartHotelHotelCode, settings.SmartHotelAgentSine, settings.SmartHotelPassword.Decrypt(), r.UniqueID, settings.SmartHotelUrl, settings.SmartHotelAPIKey.Decrypt());
                }
            }

            if (modifiedList.Count > 0)
            {
                // Modified and cancelled reservations share this queue. Their Status field tells
                // them apart.
                string newFileName = _modifiedReservationsQueue.AddMessage(JsonConvert.SerializeObject(modifiedList));
                _Logger.Info($"Queued item with blob filename {newFileName}");

                foreach (var r in modifiedList)
                {
                    SmartHotelClasses.Classes.SmartHotelController.NotifyReservationRecievedNew(settings.SmartHotelHotelCode, settings.SmartHotelAgentSine, settings.SmartHotelPassword.Decrypt(), r.UniqueID, settings.SmartHotelUrl, settings.SmartHotelAPIKey.Decrypt());
                }
            }
        }

        private DateTime ParseDate(string dateTimeString)
        {
            // This accepts only exact yyyy-MM-dd dates in the invariant culture, and throws on
            // anything else, which fails the whole reservation.
            var result = DateTime.ParseExact(dateTimeString, "yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture);
            return result;
        }

        /// <summary>
        /// This scales an integer amount string by a power of ten. For example, amount "15000" with
        /// places "2" gives 15000 / 100 = 150.00, and places "0" returns the amount unchanged.
        /// </summary>
        private decimal GetDecimal(string amountString, string decimalPlacesString)
        {
            var amount = decimal.Parse(amountString);
            var places = double.Parse(decimalPlacesString);
            if (places == 0)
            {
                return amount;
            }

            return (amount / (decimal)Math.Pow(10, places));
        }

        private TokenizedCreditCard TokenizeCreditCardWithCcv(SmartHotelClasses.Classes.Dto.HotelReservation res)
        {
            // Returns null without tokenizing when the reservation has no room stays or no payment
            // card in its guarantee.
            if (!res.RoomStays.RoomStay.Any() || res.ResGlobalInfo.Guarantee?.GuaranteesAccepted?.GuaranteeAccepted?.PaymentCard == null)
            {
                return null;
            }
            var pc = res.ResGlobalInfo.Guarantee.GuaranteesAccepted.GuaranteeAccepted.PaymentCard;
            var s = _settingsController.GetSettings();
            string apiKey = s.CcvApiKey;
            // A missing payment API key in settings also means no token, and not an error.
            if (string.IsNullOrWhiteSpace(apiKey))
            {
                return null;
            }
            var description = $"Creditcard SmartHOTEL reservation {res.ResGlobalInfo.HotelReservationIDs.GetReservationId()}";

            var ccvPaymentProvider = new CcvPaymentProvider();
            // ExpireDate is read as four characters, with the first two giving the month and the
            // next two the year.
            var month = pc.ExpireDate.Substring(0, 2);
            var year = pc.ExpireDate.Substring(2, 2);

            // The payment provider receives the full card number, the holder name and the cache
            // client, and its result becomes the reservation's token.
            return ccvPaymentProvider.TokenizeCreditCard(apiKey, description, pc.CardNumber, year, month, pc.CardHolderName, _cacheClient);
        }

        /// <summary>
        /// Empty or unparseable input gives 0.
        /// </summary>
        private decimal StringToDecimal(string value)
        {
            if (string.IsNullOrWhiteSpace(value))
            {
                return 0;
            }
            // Commas and dots are stripped and the digits are read as hundredths. For example,
            // "1,234.50" becomes 123450, and dividing by 100 gives 1234.50.
            if (decimal.TryParse(value.Replace(",", string.Empty).Replace(".", string.Empty), out var result))
            {
                return result / 100;
            }
            return 0;
        }
    }
}
