/*
 * Reads bookings from TorHelperControllerV3 and turns each one into a ChannelReservation for the
 * channel manager side. The account list is read once in the constructor, and each booking's
 * partnerId and TorType pick one account whose Database becomes the reservation's HotelCode. The
 * mapping builds a single room holding the addition services plus either a tourist-tax service or,
 * for cancelled bookings, a reservation-level cancellation fee, and it adds child groups by age
 * band. A booking with no matching account throws and stops the whole batch.
 */
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Dto.TOR;
using Garrofen.Gateways.Interfaces;
using Garrofen.Gateways.Interfaces.Account;
using Garrofen.Gateways.Interfaces.ChannelManagers;
using ServiceStack;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using TorClasses;

namespace Garrofen.Business.Helpers
{
    public class ReadTorV3Reservations : IReadTorV3Reservations
    {
        /// <summary>
        /// Filled from the gateway in the constructor and only searched afterwards by FindAccount.
        /// </summary>
        readonly IEnumerable<Account> _accounts;

        readonly ILog _Logger = null;

        public ReadTorV3Reservations(IAccountGateway accountGateway)
        {
            _accounts = accountGateway.GetAccounts();
            _Logger = LogManager.GetLogger(GetType());
        }

        public async Task<ChannelReservation> GetReservation(string id, int torType, string partnerId)
        {
            var reservations = await TorHelperControllerV3.GetReservations(id, torType, partnerId);
            // Only the first booking returned for this id is mapped.
            return MapTorReservationToChannelReservation(reservations.FirstOrDefault());
        }

        public async Task<List<ChannelReservation>> GetReservations(int torType)
        {
            var reservationsToImport = new List<Booking>();
            // Passes null for both id and partnerId so the fetch is narrowed by torType alone.
            reservationsToImport.AddRange(await TorHelperControllerV3.GetReservations(null, torType, null));
            return MapTorReservationToChannelReservations(reservationsToImport);
        }

        /// <summary>
        /// TorCodes is a comma-separated list whose entries are either a bare partnerId or
        /// "torType:partnerId". Example: partnerId "1234", torType "3", TorCodes "3:1234, 99": the
        /// trimmed "3:1234" matches exactly and the account is chosen. Exactly one chosen account
        /// is returned, none gives null, and two or more throw.
        /// </summary>
        private Account FindAccount(string partnerId, string torType)
        {
            // A substring pre-filter; the exact comparison of each entry happens in the loop
            // below.
            var accounts = _accounts.Where(a => a.TorCodes != null && a.TorCodes.Contains(partnerId)).ToList();
            var selectedAccounts = new List<Account>();
            // check for overlaps!
            foreach (var account in accounts)
            {
                var torCodes = account.TorCodes.Split(',');
                // find exact match
                foreach (var torCode in torCodes)
                {
                    // A prefixed match adds the account and stops scanning its entries; a bare
                    // match adds it and keeps scanning.
                    if (torCode.Contains(":") && torCode.Trim() == torType + ":" + partnerId)
                    {
                        selectedAccounts.Add(account);
                        break;
                    }
                    else if (torCode.Trim() == partnerId)
                    {
                        selectedAccounts.Add(account); 
                    }
                }
            }

            // Ambiguity is an error, and the message asks for the prefixed "torType:partnerId"
            // form that tells the accounts apart.
            if (selectedAccounts.Count > 1)
            {
                throw new Exception("Multiple accounts found for database partnerID " + partnerId + ", prefix the partnerID with the correct torType " + torType + "  " + torType + ":" + partnerId);
            }

            if (selectedAccounts.Count == 1)
            {
                return selectedAccounts[0];
            }
            return null;
        }

        /// <summary>
        /// Maps the addition's Calculation text to a pricing type; unlisted values and null fall
        /// back to PerPiece.
        /// </summary>
        private static ChannelPricingType GetPricingType(string calculation)
        {
            switch (calculation)
            {
                case "PER_PIECE":
                    return ChannelPricingType.PerPiece;
                case "PER_PIECE_PER_NIGHT":
                    return ChannelPricingType.PerPiecePerNight;
                case "PER_PERSON":
                    return ChannelPricingType.PerPerson;
                case "PER_PET":
                    return ChannelPricingType.PerPet;
                case "PER_PET_PER_NIGHT":
                    return ChannelPricingType.PerPetPerNight;
                case "PER_PERSON_PER_NIGHT":
                    return ChannelPricingType.PerPersonPerNight;
            }

            return ChannelPricingType.PerPiece;
        }

        /// <summary>
        /// PENDING and ACCEPTED become Create only while CreatedAt equals UpdatedAt, and Modify
        /// once the booking has changed. The declined, cancelled and waived statuses become Cancel,
        /// and any other status is treated as Modify.
        /// </summary>
        private static ChannelReservationStatus GetStatus(Booking item)
        {
            switch (item.Status)
            {
                case "PENDING":
                case "ACCEPTED":
                    return (item.CreatedAt != item.UpdatedAt ? ChannelReservationStatus.Modify : ChannelReservationStatus.Create);
                case "DECLINED":
                case "CANCELLED_GUEST":
                case "CANCELLED_PARTNER":
                case "CANCELLED_EXTERNAL":
                case "WAIVED":
                    return ChannelReservationStatus.Cancel;
                default:
                    return ChannelReservationStatus.Modify;
            }
        }

        /// <summary>
        /// Does the mapping once the target database is known; the private overload below finds it
        /// from the booking's account.
        /// </summary>
        internal static ChannelReservation MapTorReservationToChannelReservation(Booking item, string database)
        {
            var reservation = new ChannelReservation
            {
                HotelCode = database,
                ReceivedAt = DateTime.UtcNow,
                Status = GetStatus(item),
                CreationDate = item.CreatedAt.UtcDateTime,
                LastModified = item.UpdatedAt.UtcDateTime,
                Start = item.ArrivalDate.DateTime,
                End = item.DepartureDate.DateTime,
                Id = item.Number,
                Currency = "EUR",
                ChannelType = ChannelType.Travelbase,
                UniqueID = item.Id.ToString(),
                Source = "Travelbase",
                Customer = new ChannelPerson()
                {
                    GivenName = item.Customer.FirstName,
                    Surname = item.Customer.LastName,
                    Email = item.Customer.Email,
                    PhoneNumber = item.Customer.PhoneNumber,
                    AddressLine = item.Customer.Address.Street + " " + item.Customer.Address.Number,
                    PostalCode = item.Customer.Address.PostalCode,
                    CityName = item.Customer.Address.City,
                    CountryCode = item.Customer.Address.CountryCode
                },
                OriginalXml = item.ToJson(),
                Comment = item.CustomerComment,
                Pets = item.AmountPets
            };

            // De reserveringen komen binnen per object in plaats van per object x aantal dagen. 
            var room = new ChannelRoom
            {
                RoomCode = item.RentalUnit.Id,
                RoomDescription = "",
                Start = item.ArrivalDate.DateTime.Date,
                End = item.DepartureDate.DateTime.Date,
                RatePlanCode = "",
                Total = item.AccommodationSum,
                Services = new List<ChannelService>(),
                GuestCount = (int)(item.AmountAdults + item.AmountYouths),
            };

            // services end up on the room, while cancellationServices end up on the reservation
            // itself.
            var services = new List<ChannelService>();
            var cancellationServices = new List<ChannelService>();

            // A cancelled booking gets one fee line priced at the full TotalPrice and counting all
            // guests. Nights is the difference of the calendar dates, for example arrival on the
            // 1st and departure on the 4th gives 3.
            if (reservation.Status == ChannelReservationStatus.Cancel)
            {
                cancellationServices.Add(new ChannelService()
                {
                    GuestCount = (int)(item.AmountAdults + item.AmountChildren + item.AmountBabies + item.AmountYouths),
                    Amount = 1,
                    Description = "Cancellation fee",
                    Identifier = "Cancellation fee",
                    Price = item.TotalPrice,
                    Nights = (int)(item.DepartureDate.DateTime.Date - item.ArrivalDate.DateTime.Date).TotalDays,
                    PricingType = ChannelPricingType.PerPiece
                });
            }
            else
            {
                // toeristenbelasting
                var guestsPerNight = (int)(item.AmountAdults + item.AmountChildren + item.AmountBabies + item.AmountYouths);
                // For these TorType values babies are left out of the tax head count.
                if (item.TorType == 5 || item.TorType == 7 || item.TorType == 8)
                {
                    guestsPerNight = (int)(item.AmountAdults + item.AmountChildren + item.AmountYouths);
                }

                    // Tax is charged per person per night with TouristTax as its price.
                    services.Add(new ChannelService()
                {
                    GuestCount = guestsPerNight,
                    Description = "Toeristenbelasting",
                    Identifier = "Toeristenbelasting",
                    Price = item.TouristTax,
                    Nights = (int)(item.DepartureDate.DateTime.Date - item.ArrivalDate.DateTime.Date).TotalDays,
                    PricingType = ChannelPricingType.PerPersonPerNight
                });

            }

            // Additions are mapped for cancelled bookings as well as active ones.
            foreach (var addition in item.Additions)
            {
                // Skips free per-pet additions on bookings that have no pets.
                if (item.AmountPets == 0 && addition.Calculation.Contains("PER_PET") && addition.TotalPrice == 0)
                    continue;

                // The quantity is TotalPrice divided by UnitPrice, for example 30 / 10 gives 3.
                // With a UnitPrice of 0 it falls back to the total head count and addition.Amount.
                // PER_PIECE lines carry the unit price; all other lines carry the total.
                var service = new ChannelService()
                {
                    GuestCount = addition.UnitPrice == 0 ? (int)(item.AmountAdults + item.AmountChildren + item.AmountBabies + item.AmountYouths) : (int)(addition.TotalPrice / addition.UnitPrice),
                    Amount = addition.UnitPrice == 0 ? addition.Amount : (int)(addition.TotalPrice / addition.UnitPrice),
                    Pets = item.AmountPets,
                    Identifier = addition.Surcharge == null ? addition.Title : addition.Surcharge?.Id,
                    Price = addition.Calculation == "PER_PIECE" ? addition.UnitPrice : addition.TotalPrice,
                    Nights = (int)(item.DepartureDate.DateTime.Date - item.ArrivalDate.DateTime.Date).TotalDays,
                    PricingType = GetPricingType(addition.Calculation)
                };

                // extra: guests per night per service
                if (service.PricingType == ChannelPricingType.PerPersonPerNight || service.PricingType == ChannelPricingType.PerPetPerNight)
                {
                    // For per-night pricing the quantity is also divided by the nights, for
                    // example 60 / 5 = 12 over 3 nights gives 4, and GuestCount and Amount get the
                    // same value.
                    service.GuestCount = (addition.UnitPrice == 0
                        ? (int)(item.AmountAdults + item.AmountChildren + item.AmountBabies + item.AmountYouths)
                        : (int)((addition.TotalPrice / addition.UnitPrice) / service.Nights));
                    service.Amount = (addition.UnitPrice == 0
                        ? addition.Amount
                        : (int)((addition.TotalPrice / addition.UnitPrice) / service.Nights));
                }

                // The description follows the customer's locale and uses the surcharge name when
                // there is one, otherwise the addition title; unlisted locales use the plain Title
                // or Name.
                switch (item.Customer.Locale)
                {
                    case "nl": service.Description = addition.Surcharge == null ? addition.TitleNL : addition.Surcharge?.NameNL; break;
                    case "de": service.Description = addition.Surcharge == null ? addition.TitleDE : addition.Surcharge?.NameDE; break;
                    case "en": service.Description = addition.Surcharge == null ? addition.TitleEN : addition.Surcharge?.NameEN; break;
                    case "fr": service.Description = addition.Surcharge == null ? addition.TitleFR : addition.Surcharge?.NameFR; break;
                    default: service.Description = addition.Surcharge == null ? addition.Title : addition.Surcharge?.Name; break;
                }

                services.Add(service);
            }

            room.Services = services;
            // Each booking becomes exactly one room, because bookings arrive per object rather
            // than per day.
            reservation.Rooms = new ChannelRoom[] { room };

            reservation.Guests = new ChannelPerson[] { };
            // Holds only the cancellation fee, so it is empty for bookings that are not cancelled.
            reservation.Services = cancellationServices;

            // Children is assigned only when there are children or babies; otherwise it keeps
            // whatever ChannelReservation starts with.
            if (item.AmountChildren + item.AmountBabies > 0)
            {
                var children = new List<ChannelChild>();
                // Children and babies each become one group with a fixed age, 10 and 0, instead of
                // one entry per child.
                if (item.AmountChildren > 0)
                {
                    // AmountChilder is between 4 and 12, AmountYouths between 13 and 18
                    children.Add(new ChannelChild()
                    {
                        Age = 10, // let the channelmanager figure out the exact age via the region settings
                        Count = (int)item.AmountChildren,
                    });
                }

                if (item.AmountBabies > 0)
                {
                    children.Add(new ChannelChild()
                    {
                        Age = 0, // let the channelmanager figure out the exact age via the region settings
                        Count = (int)item.AmountBabies,
                    });
                }

                reservation.Children = children;
            }

            return reservation;
        }

        private ChannelReservation MapTorReservationToChannelReservation(Booking item)
        {
            // TorType is passed as text because FindAccount compares it inside "torType:partnerId"
            // strings.
            var account = FindAccount(item.partnerId, item.TorType.ToString());
            if (account == null)
            {
                _Logger.Fatal("account for partnerId " + item.partnerId + " not found");
                // The failure is logged as fatal and then rethrown, so the caller receives no
                // reservation for this booking.
                throw new Exception("account for partnerId " + item.partnerId + " not found");
            }

            return MapTorReservationToChannelReservation(item, account.Database);
        }

        private List<ChannelReservation> MapTorReservationToChannelReservations(List<Booking> items)
        {
            var reservations = new List<ChannelReservation>();
            // Keeps the input order; the first booking that throws aborts the whole list, because
            // nothing here catches the exception.
            foreach (var item in items)
            {
                reservations.Add(MapTorReservationToChannelReservation(item));
            }
            return reservations;
        }
    }
}
