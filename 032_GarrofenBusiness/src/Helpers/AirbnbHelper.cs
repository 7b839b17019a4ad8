/*
 * Turns Airbnb listings and reservations into the application's own records and keeps the Airbnb
 * OAuth token stored. Each method opens its own Unity child container and unit of work, so
 * database work stays scoped to that one call. Availability maps an Airbnb listing to local
 * accommodations and asks a free-accommodation provider whether one is open. The Get methods read
 * the settings row, call AirbnbController, and save any refreshed token through a callback.
 * MapToChannelReservation builds a ChannelReservation from an Airbnb reservation and totals its
 * price. SyncToStorage records listing codes on the account entity in table storage.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Airbnb;
using Garrofen.Airbnb.Models;
using Garrofen.Data.Interfaces;
using Garrofen.Gateways.Account;
using Garrofen.Gateways.Interfaces;
using Garrofen.Gateways.Interfaces.ChannelManagers;
using Garrofen.Gateways.Interfaces.StorageTable;
using ServiceStack.Caching;
using Unity;
using Unity.Resolution;
using Garrofen.Business.Services;
using Garrofen.Business.Interfaces.Helpers;

namespace Garrofen.Business.Helpers
{
    public class AirbnbHelper : IAirbnbHelper, IDisposable
    {
        /// <summary>
        /// Root container; every public method makes a child container from it so each unit of work
        /// is disposed at the end of the call.
        /// </summary>
        private readonly IUnityContainer _container;
        private readonly ICacheClient _cacheClient;
        /// <summary>
        /// Gateway to the account-details table, resolved once in the constructor and reused by
        /// SyncToStorage.
        /// </summary>
        private readonly IStorageTableGateway _gateway;

        public AirbnbHelper(IUnityContainer container, ICacheClient cacheClient, IStorageTableGatewayProvider provider)
        {
            _container = container;
            _cacheClient = cacheClient;
            _gateway = provider.GetGateway(StorageTableGatewayType.AccountDetailsGateway);
        }

        /// <summary>
        /// Holds no resources of its own, because each method disposes its child container and unit
        /// of work.
        /// </summary>
        public void Dispose()
        {
        }

        /// <summary>
        /// Returns true when at least one local accommodation linked to this Airbnb listing is live
        /// and free from arrival to departure.
        /// </summary>
        public bool IsListingAvailable(string listing, DateTime arrival, DateTime departure)
        {
            using (var unity= _container.CreateChildContainer())
            using (var uow = unity.Resolve<IUnitOfWork>())
            {
                var channeltype = (int)ChannelType.Airbnb;
                // An Airbnb listing id can map to several accommodations through channel settings
                // of channel type Airbnb.
                var accids = uow.AccommodatieChannelSetting.FindWhere(a =>
                    a.ChannelType == channeltype &&
                    a.ChannelAccommodatieIdentifier == listing).Select(a => a.AccommodatieID).ToList();

                // Narrows the ids to accommodations that are not soft-deleted (IsDeleted is null)
                // and are marked available online.
                accids = uow.Accommodatie
                    .FindWhere(a => accids.Contains(a.ID) && a.IsDeleted == null && a.OnlineBeschikbaar).Select(a => a.ID)
                    .ToList();

                // The provider is resolved from the root container, not the child container.
                var freeaccommodationprovider = _container.Resolve<IProvideFreeAccommodation>();
                var accid = freeaccommodationprovider.GetFreeAccommodation(accids, arrival, departure);

                // The provider returns an accommodation id, and 0 is read as "none free".
                return accid != 0;
            }

        }
        /// <summary>
        /// Builds the ChannelReservation from Airbnb data. originaljson is kept as OriginalXml.
        /// Child ages come from the first settings row.
        /// </summary>
        public ChannelReservation MapToChannelReservation(Reservation airbnbReservation, string originaljson)
        {
            using (var childcontainer = _container.CreateChildContainer())
            using (var unitofwork = childcontainer.Resolve<IUnitOfWork>())
            {
                // Only the age thresholds are read, untracked. The Kind and Baby values become the
                // ages of the two child entries below.
                var agesquery = unitofwork.Instelling.AsNoTracking().Select(a => new { a.Baby, a.Kind, a.Senior });
                var ages = agesquery.FirstOrDefault();


                var reservation = new ChannelReservation();
                reservation.Source = "Airbnb";
                reservation.UniqueID = airbnbReservation.confirmation_code;
                reservation.Id = airbnbReservation.confirmation_code;
                reservation.HotelCode = unitofwork.DatabaseName;
                reservation.ChannelType = ChannelType.Airbnb;
                // Any action not listed here leaves Status at its default value.
                switch (airbnbReservation.action)
                {
                    case "reservation_requested":
                    case "reservation_acceptance_confirmation":
                        {
                            reservation.Status = ChannelReservationStatus.Confirmed;
                            break;
                        }
                    case "reservation_cancellation_confirmation":
                    case "reservation_request_voided":
                        {
                            reservation.Status = ChannelReservationStatus.Cancelled;
                            break;
                        }
                    case "reservation_alteration_confirmation":
                        {
                            reservation.Status = ChannelReservationStatus.Complete;
                            break;
                        }
                }

                reservation.OriginalXml = originaljson;
                // DateTime.Parse and decimal.Parse use the current culture and throw
                // FormatException on text they cannot read.
                reservation.CreationDate = DateTime.Parse(airbnbReservation.created_at);
                reservation.LastModified = DateTime.Parse(airbnbReservation.updated_at);
                reservation.ReceivedAt = DateTime.UtcNow;
                reservation.Start = DateTime.Parse(airbnbReservation.start_date);
                // End is the start date plus the number of nights, so a 3-night stay ends on the
                // third day after start_date.
                reservation.End = DateTime.Parse(airbnbReservation.start_date).AddDays(airbnbReservation.nights);
                reservation.Pets = airbnbReservation.guest_details.number_of_pets;

                // Commission is taken from the host fee base, parsed as text.
                reservation.CommissionTotal = decimal.Parse(airbnbReservation.host_fee_base_accurate);

                reservation.Customer = new ChannelPerson();
                reservation.Customer.GivenName = airbnbReservation.guest_first_name;
                reservation.Customer.Surname = airbnbReservation.guest_last_name;
                reservation.Customer.Email = airbnbReservation.guest_email;
                // Takes the first phone number, or null when the list is empty.
                reservation.Customer.PhoneNumber = airbnbReservation.guest_phone_numbers.FirstOrDefault();
                reservation.Customer.CountryCode = airbnbReservation.guest_preferred_locale;


                reservation.Guests = new List<ChannelPerson>();
                // Always holds two entries: children with the Kind age and infants with the Baby
                // age. The counts may be zero.
                reservation.Children = new ChannelChild[]
                {
                    new ChannelChild
                    {
                        Count = airbnbReservation.guest_details.number_of_children,
                        Age = ages.Kind.GetValueOrDefault()
                    },
                    new ChannelChild
                    {
                        Count = airbnbReservation.guest_details.number_of_infants,
                        Age = ages.Baby.GetValueOrDefault()
                    }
                };

                var chanroom = new ChannelRoom();

                chanroom.GuestCount = airbnbReservation.guest_details.number_of_adults;
                // Uses the adult count unless Airbnb gives a positive total that disagrees with
                // adults plus children plus infants. Example: 2 adults, 1 child, 0 infants and
                // number_of_guests 4 gives GuestCount 4. If number_of_guests is 3, GuestCount
                // stays 2.
                if (airbnbReservation.number_of_guests > 0 &&
                    airbnbReservation.guest_details.number_of_adults + airbnbReservation.guest_details.number_of_children + airbnbReservation.guest_details.number_of_infants !=
                    airbnbReservation.number_of_guests)
                {
                    chanroom.GuestCount = airbnbReservation.number_of_guests;
                }
                // Running total starts from the listing base price. Cleaning fee, standard fees
                // and pass-through taxes are added to it.
                chanroom.Total = decimal.Parse(airbnbReservation.listing_base_price_accurate);
                var roomTotalPrice = chanroom.Total;
                chanroom.Start = reservation.Start.Value;
                chanroom.End = reservation.End.Value;
                chanroom.RoomCode = airbnbReservation.listing_id;

                List<ChannelService> services = new List<ChannelService>();
                // A cleaning fee is added as one service only when it is positive.
                if (airbnbReservation.listing_cleaning_fee_accurate > 0)
                {
                    services.Add(new ChannelService
                    {
                        Amount = 1,
                        Price = airbnbReservation.listing_cleaning_fee_accurate,
                        Identifier = "listing_cleaning_fee_accurate",
                        PricingType = ChannelPricingType.Day
                    });
                    roomTotalPrice += airbnbReservation.listing_cleaning_fee_accurate;
                }


                // Each standard fee becomes a service, and its amount_native is added to the total
                // once, whatever its Amount.
                foreach (var fee in airbnbReservation.standard_fees_details)
                {
                    // The pet fee is matched without regard to case. It is priced per guest per
                    // night and carries the pet count.
                    if (fee.fee_type.ToLower() == "PASS_THROUGH_PET_FEE".ToLower())
                    {
                        services.Add(new ChannelService
                        {
                            Pets = airbnbReservation.guest_details.number_of_pets,
                            Price = fee.amount_native,
                            Identifier = fee.fee_type,
                            PricingType = ChannelPricingType.GuestPerNight,
                            GuestCount = chanroom.GuestCount,
                            Nights = airbnbReservation.nights
                        });
                    }

                    else
                    {
                        // Fees with charge_type per_person get Amount equal to the guest count and
                        // the Guest pricing type. Every other fee is Day with Amount 1.
                        services.Add(new ChannelService
                        {
                            Amount = (fee.charge_type?.ToLower() == "per_person" ? chanroom.GuestCount : 1),
                            Price = fee.amount_native,
                            Identifier = fee.fee_type,
                            PricingType = fee.charge_type?.ToLower() == "per_person" ? ChannelPricingType.Guest : ChannelPricingType.Day,
                            GuestCount = chanroom.GuestCount,
                            Nights = airbnbReservation.nights
                        });
                    }
                    // Example: base 300, cleaning 50, one fee of 20 and one tax of 10 give a
                    // reservation Total of 380.
                    roomTotalPrice += fee.amount_native;
                }

                // Each pass-through tax becomes a Day service with Amount 1 and is added to the
                // running total.
                foreach (var taxdetail in airbnbReservation.pass_through_tax_details)
                {
                    services.Add(new ChannelService
                    {
                        Amount = 1,
                        Price = taxdetail.amount_native,
                        Identifier = taxdetail.tax_type,
                        PricingType = ChannelPricingType.Day,
                        GuestCount = chanroom.GuestCount,
                        Nights = airbnbReservation.nights
                    });
                    roomTotalPrice += taxdetail.amount_native;
                }
                chanroom.Services = services.ToArray();

                reservation.Rooms = new ChannelRoom[]
                {
                    chanroom
                };
                // The reservation total uses the same sum as the single room, so it includes fees
                // and taxes that chanroom.Total leaves out.
                reservation.Total = roomTotalPrice;

                return reservation;
            }
        }

        /// <summary>
        /// Fetches one reservation by confirmation code, passing the stored settings and the cache
        /// client to AirbnbController.
        /// </summary>
        public async Task<Reservation> GetReservationDetails(string confirmationcode)
        {
            using (var container = _container.CreateChildContainer())
            using (var unitOfWork = container.Resolve<IUnitOfWork>())
            {
                var setting = unitOfWork.Instelling.AsNoTracking().FirstOrDefault();
                // The callback gets a new token. It stores the token and its expiry and commits
                // through this call's unit of work, so it has to run before the awaited call
                // completes.
                var airbnbReservationDetailResult = await AirbnbController.GetReservationDetails(setting, confirmationcode,
                    code =>
                    {
                        // expires_at is Unix seconds, turned into a UTC DateTime. The settings row
                        // was read untracked, so Update attaches it before Commit.
                        setting.AirbnbnTokenExpiresAtUtc = DateTimeOffset.FromUnixTimeSeconds(code.expires_at).UtcDateTime;
                        setting.AirbnbAccesstoken = code.access_token;
                        unitOfWork.Instelling.Update(setting);
                        unitOfWork.Commit();
                    }, _cacheClient);
                return airbnbReservationDetailResult;
            }
        }

        /// <summary>
        /// Same flow as GetReservationDetails, but it asks for the reservation's alterations.
        /// </summary>
        public async Task<Reservation> GetReservationAlterations(string confirmationcode)
        {
            using (var container = _container.CreateChildContainer())
            using (var unitOfWork = container.Resolve<IUnitOfWork>())
            {
                var setting = unitOfWork.Instelling.AsNoTracking().FirstOrDefault();
                var airbnbReservationDetailResult = await AirbnbController.GetReservationAlterations(setting, confirmationcode,
                    code =>
                    {
                        setting.AirbnbnTokenExpiresAtUtc = DateTimeOffset.FromUnixTimeSeconds(code.expires_at).UtcDateTime;
                        setting.AirbnbAccesstoken = code.access_token;
                        unitOfWork.Instelling.Update(setting);
                        unitOfWork.Commit();
                    }, _cacheClient);
                return airbnbReservationDetailResult;
            }
        }

        /// <summary>
        /// Same settings and token-refresh flow, returning the host's future reservations as a
        /// list.
        /// </summary>
        public async Task<List<Reservation>> GetFutureReservationsForHost()
        {
            using (var container = _container.CreateChildContainer())
            using (var unitOfWork = container.Resolve<IUnitOfWork>())
            {
                var setting = unitOfWork.Instelling.AsNoTracking().FirstOrDefault();
                var airbnbReservationResult = await AirbnbController.GetFutureReservationsForHost(setting,
                    code =>
                    {
                        setting.AirbnbnTokenExpiresAtUtc = DateTimeOffset.FromUnixTimeSeconds(code.expires_at).UtcDateTime;
                        setting.AirbnbAccesstoken = code.access_token;
                        unitOfWork.Instelling.Update(setting);
                        unitOfWork.Commit();
                    }, _cacheClient);
                return airbnbReservationResult;
            }
        }

        /// <summary>
        /// Adds the listing id to the comma-separated AirbnbCodes of this database's account
        /// entity, and writes only when the id is new.
        /// </summary>
        public async Task SyncToStorage(string listingId)
        {
            using (var container = _container.CreateChildContainer())
            using (var unitOfWork = container.Resolve<IUnitOfWork>())
            {
                // Loads every account entity, then takes the first one whose Database matches this
                // unit of work and whose ImportTor flag is set. Returns if there is none.
                var accountEntity =
                    _gateway.GetAll<AccountEntityAzureStorage>().Where(a => a.Database == unitOfWork.DatabaseName && a.ImportTor).FirstOrDefault();
                if (accountEntity == null)
                {
                    return;
                }

                // An empty or whitespace value starts an empty list. Otherwise the stored text is
                // split on commas with no trimming.
                var codes = string.IsNullOrWhiteSpace(accountEntity.AirbnbCodes)
                    ? new List<string>()
                    : accountEntity.AirbnbCodes.Split(',').ToList();
                // The match is exact, so " 222" and "222" count as different ids. Example:
                // "111,222" plus "333" becomes "111,222,333", while "222" causes no write.
                if (!codes.Contains(listingId))
                {
                    codes.Add(listingId);
                    accountEntity.AirbnbCodes = string.Join(",", codes);
                    await _gateway.UpdateItemAsync(accountEntity);
                }
            }
        }
    }
}
