/*
 * Imports reservations from a channel manager into the internal reservation model. The host passes
 * a reservation controller to SetController. The line-building methods then edit that controller's
 * current Reservering: traveller, accommodation and service lines, price text, child counts and
 * tour operator. Customer data is copied onto a Klant, and each received reservation is written as
 * a ChannelReservationLog. GetExistingReservation and UpdateAvailability read those logs back to
 * match later messages and to widen availability updates. AddAccommodationRegel removes the
 * accommodations it uses from the caller's list, so each room in one reservation gets a different
 * accommodation.
 */
using AtLeisureClasses;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Gateways.Interfaces.ChannelManagers;
using ChannelType = Garrofen.Gateways.Interfaces.ChannelManagers.ChannelType;
using Garrofen.ReserveringsProgramma.Controllers;
using Garrofen.Shared;
using ServiceStack;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Helpers
{
    public partial class ImportReservationsHelper : IImportReservationsHelper
    {
        /// <summary>
        /// Not set by the constructor, only by SetController. Every method that adds or edits
        /// reservation lines calls through this field, so SetController has to run before any of
        /// them.
        /// </summary>
        private IReserveringBeheerController _reserveringController;
        private readonly ICostsController _costController;
        private readonly IUnitOfWork _unitOfWork;
        private readonly ILog _logger;
        private readonly IUpdateChannelsHelper _updateChannels;
        private readonly ICustomerController _customerController;
        private readonly ICountryController _countryController;
        private readonly ISettingsController _settingsController;

        public ImportReservationsHelper(
            ICostsController costController,
            IUnitOfWork unitOfWork,
            ICustomerController customerController,
            IUpdateChannelsHelper updateChannels,
            ICountryController countryController,
            ISettingsController settingsController)
        {
            _costController = costController;
            _unitOfWork = unitOfWork;
            _updateChannels = updateChannels;
            _countryController = countryController;
            _customerController = customerController;
            _settingsController = settingsController;
            _logger = LogManager.GetLogger(GetType());
        }

        public void SetController(object controller)
        {
            // A direct cast: an object that does not implement IReserveringBeheerController throws
            // InvalidCastException here, while null is stored as null.
            _reserveringController = (IReserveringBeheerController)controller;
        }

        public async Task<Reservering> GetExistingReservation(ChannelReservation reservation)
        {
            // The first lookup matches the channel id against the external reservation number,
            // without change tracking and without loading lines.
            Reservering existingReservation = await _unitOfWork.Reservering.AsNoTracking().Where(r => r.IsDeleted == null && r.ExternReserveringnummer == reservation.Id).FirstOrDefaultAsync();
            if (existingReservation == null)
            {
                // Fallback through the log written by AddChannelReservationLog: the partner id
                // maps to an internal id. With no log row the int default is 0, and the next query
                // then searches for ID 0.
                int resId = await _unitOfWork.ChannelReservationLog.FindWhere(c => c.PartnerReservationId == reservation.Id).Select(c => c.InternalReservationId).FirstOrDefaultAsync();
                // Unlike the first lookup, this one is tracked and loads the reservation's lines.
                existingReservation = await _unitOfWork.Reservering.IncludeOptimized(x => x.ReserveringRegel).Where(r => r.IsDeleted == null && r.ID == resId).FirstOrDefaultAsync();
            }
            return existingReservation;
        }

        public Klant FillKlantData(ChannelReservation reservation, Klant klant)
        {
            // Each value is cut to a fixed maximum length (255 or 50 characters). The same Klant
            // instance is changed in place and returned.
            klant.Voornaam = reservation.Customer.GivenName.SafeSubstring(0, 255);
            klant.Achternaam = reservation.Customer.Surname.SafeSubstring(0, 50);
            // Built from the names after they were cut, then cut again to 255.
            klant.Contactpersoon = (klant.Voornaam + " " + klant.Achternaam).SafeSubstring(0, 255);
            klant.Adres = reservation.Customer.AddressLine.SafeSubstring(0, 255);
            klant.Woonplaats = reservation.Customer.CityName.SafeSubstring(0, 255);
            klant.TelefoonThuis = reservation.Customer.PhoneNumber.SafeSubstring(0, 50);
            // The channel has a single phone number, so it goes into both the home and the mobile
            // field.
            klant.TelefoonMobiel = reservation.Customer.PhoneNumber.SafeSubstring(0, 50);
            klant.Email = reservation.Customer.Email.SafeSubstring(0, 255);
            klant.Postcode = reservation.Customer.PostalCode.SafeSubstring(0, 255);
            klant.Bedrijfsnaam = reservation.Customer.CompanyName.SafeSubstring(0, 50);
            var land = GetLand(reservation.Customer.CountryCode);
            klant.Land = land.ID;
            // The language changes only when the country has one; otherwise the customer keeps the
            // language it had.
            if (land.TaalID != null)
                klant.Taal = land.TaalID.Value;
            return klant;
        }

        private Land GetLand(string countryCode)
        {
            var land = _countryController.FetchByTwoCharacterCode(countryCode);
            return land;
        }

        public void AddReiziger(ChannelPerson guest, Klant klant, int? accommodationId = null)
        {
            // Each guest field falls back separately to the customer's value through ??. For
            // example, a guest with no email but with an address gets the customer's email and
            // keeps the guest's own address.
            if (guest != null)
            {
                _reserveringController.AddReiziger(
                    (guest.GivenName + " " + guest.Surname).SafeSubstring(0, 255),
                    null,
                    (guest.Email ?? klant.Email).SafeSubstring(0, 255),
                    guest.PhoneNumber ?? klant.TelefoonThuis,
                    (guest.AddressLine ?? klant.Adres).SafeSubstring(0, 255),
                    (guest.PostalCode ?? klant.Postcode).SafeSubstring(0, 255),
                    (guest.CityName ?? klant.Woonplaats).SafeSubstring(0, 255),
                    GetLandId(guest, klant),
                    string.Empty,
                    string.Empty,
                    accommodationId);
            }
            else
            {
                // Without a guest, a traveller with an empty name is added, filled entirely from
                // the customer's contact data.
                _reserveringController.AddReiziger(string.Empty, null, klant.Email, klant.TelefoonThuis, klant.Adres, klant.Postcode, klant.Woonplaats, klant.Land, string.Empty, string.Empty, accommodationId);
            }
        }

        /// <summary>
        /// Uses the customer's country when the guest has no country code or when the code resolves
        /// to no country.
        /// </summary>
        private int GetLandId(ChannelPerson guest, Klant klant)
        {
            if (guest.CountryCode == null)
                return klant.Land;
            var land = GetLand(guest.CountryCode);
            if (land == null)
                return klant.Land;
            return land.ID;
        }

        public void AddServiceRegel(int? accommodationId, ChannelService service)
        {
            // Flexible-amount services add no line at all.
            if (service.PricingType == ChannelPricingType.FlexAmount)
                return;

            InstellingenOnline instellingenOnline = _settingsController.GetSettingsOnline();

            // With this online setting on, services the channel reports as already included in the
            // price are not imported.
            if (instellingenOnline.SkipInclusiveCostsFromChannel && service.IsInclusive)
                return;

            // The line is added first; every later edit addresses it by the returned index.
            int lineId = _reserveringController.AddReserveringRegel(RegelSoort.Service);

            // Stays null unless a matching extra cost with a priced kind is found. Null leaves the
            // channel's own pricing type untouched further down.
            ChannelPricingType? expectedPricingType = null;

            // Any exception in the lookup or mapping ends this block. The line is still described
            // and priced from the channel data below.
            try
            {
                ExtraKosten extraKosten = null;
                // The cost is looked up by identifier first, then by description if the identifier
                // is blank or matches nothing.
                if (!string.IsNullOrWhiteSpace(service.Identifier))
                    extraKosten = _costController.GetByCodeOrDescription(service.Identifier, accommodationId, true);
                if (extraKosten == null)
                    extraKosten = _costController.GetByCodeOrDescription(service.Description, accommodationId, true);

                if (extraKosten != null)
                {
                    _reserveringController.WijzigCode(lineId, extraKosten.ID);

                    // Looks for a line that already carries the same cost under the same
                    // accommodation. IndexOf(null) gives -1 when there is none.
                    int existingLineId = _reserveringController.Reservering.ReserveringRegel.IndexOf(_reserveringController.Reservering.ReserveringRegel.Where(r => r.Parent != null && r.Parent.Accommodatie == accommodationId && r.Extrakosten == extraKosten.ID).FirstOrDefault());
                    if (existingLineId >= 0 && existingLineId != lineId)
                    {
                        // If such a line exists, the description, amount, term and price below go
                        // to it. The line added above keeps only the code set on it.
                        lineId = existingLineId;
                    }

                    // Maps the internal price kind to the channel pricing type. Both per-booking
                    // kinds leave it null, and both day kinds map to Nightly.
                    switch (extraKosten.PrijsSoort)
                    {
                        case PrijsSoort.PerBoeking:
                        case PrijsSoort.PerBoekingOnzichtbaar:
                            break;
                        case PrijsSoort.PerStuk:
                            expectedPricingType = ChannelPricingType.PerPiece;
                            break;
                        case PrijsSoort.PerPersoon:
                            expectedPricingType = ChannelPricingType.PerPerson;
                            break;
                        case PrijsSoort.PerDag:
                            expectedPricingType = ChannelPricingType.Nightly;
                            break;
                        case PrijsSoort.PerPersoonPerDag:
                            expectedPricingType = ChannelPricingType.PerPersonNightly;
                            break;
                        case PrijsSoort.PerWeek:
                            expectedPricingType = ChannelPricingType.PerWeek;
                            break;
                        case PrijsSoort.PerHuisdier:       
                            expectedPricingType = ChannelPricingType.PerPet;
                            break;
                        case PrijsSoort.PerHuisdierPerDag:
                            expectedPricingType = ChannelPricingType.PerPetNightly;
                            break;
                        case PrijsSoort.PerDagOnzichtbaar:
                            expectedPricingType = ChannelPricingType.Nightly;
                            break;
                        default:
                            break;
                            
                    }
                }
            }
            catch
            {

            }

            if (!string.IsNullOrWhiteSpace(service.Description))
            {
                _reserveringController.WijzigOmschrijving(lineId, service.Description);
            }

            // Only a service that asks for the product default takes the type derived from the
            // cost. An explicit channel pricing type always wins.
            if (expectedPricingType != null && service.PricingType == ChannelPricingType.UseProductDefault)
            {
                service.PricingType = (ChannelPricingType)expectedPricingType;
            }

            // The channel sends a total price; the branches below turn it into a unit price, an
            // amount and a term. Example for Nightly: price 70 with 7 nights gives unit price 10,
            // amount 1, term 7.
            int? amount = 1;
            decimal? price = service.Price;
            int? nights = null;

            if (service.PricingType == ChannelPricingType.Nightly)
            {
                nights = service.Nights;
                price = price / nights;
            }
            else if (service.PricingType == ChannelPricingType.PerPersonNightly)
            {
                nights = service.Nights;
                amount = service.GuestCount;
                // Example: price 120, 3 nights, 4 guests gives 120 / 12 = 10 per person per night.
                // Because these are nullable values, a null count makes the price null.
                price = price / (nights * amount);
            }
            else if (service.PricingType == ChannelPricingType.PerPerson)
            {
                amount = service.GuestCount;
                price = price / amount;
            }
            else if (service.PricingType == ChannelPricingType.PerPet)
            {
                amount = service.Pets;
                price = price / amount;
            }
            else if (service.PricingType == ChannelPricingType.PerPetNightly)
            {
                amount = service.Pets;
                nights = service.Nights;
                price = price / (nights * amount);
            }
            else if (service.PricingType == ChannelPricingType.PerGuest)
            {
                // Per guest sets the guest count as the amount but leaves the price undivided.
                amount = service.GuestCount;
            }
            else
            {
                // Every other type uses the channel amount, or 1 when none is given, with the
                // price unchanged.
                amount = service.Amount.GetValueOrDefault(1);
            }

            _reserveringController.WijzigAantal(lineId, amount);
            _reserveringController.WijzigTermijn(lineId, nights);
            _reserveringController.WijzigEenheidPrijs(lineId, price);
            // The line is locked after all its values are written.
            _reserveringController.LockRow(lineId, true);
        }

        public Accommodatie AddAccommodationRegel(ChannelReservation reservation, List<Accommodatie> bookableAccommodations, ChannelRoom room)
        {
            // Cloudbeds and SmartHotel match the room code against channel settings of the same
            // channel type. Thomas matches it against TorCode. Every other channel matches it
            // against CubilisId. The first match in list order wins.
            var bookableAccommodation = reservation.ChannelType == ChannelType.CloudbedsServer || reservation.ChannelType == ChannelType.SmartHotel
                ? bookableAccommodations.Where(a => a.AccommodatieChannelSettings.Any(x =>
                    x.ChannelAccommodatieIdentifier == room.RoomCode && x.ChannelType == (int)reservation.ChannelType))
                    .FirstOrDefault()
                : reservation.ChannelType == ChannelType.Thomas
                    ? bookableAccommodations.Where(a => a.TorCode == room.RoomCode).FirstOrDefault()
                    : bookableAccommodations.Where(a => a.CubilisId == room.RoomCode).FirstOrDefault(); // CubilisXml

            // When nothing matches, no line is added and the caller gets null.
            if (bookableAccommodation == null)
            {
                _logger.Error($"Could not find a bookable accommodation for channel {reservation.ChannelType.GetDescription()} with room code {room.RoomCode}");
                return null;
            }

            _logger.Info($"Adding accommodation for roomcode {room.RoomCode}", bookableAccommodation);

            bookableAccommodations.Remove(bookableAccommodation);
            // LinkedAccommodations is read as comma-separated IDs. The chosen accommodation and
            // all its linked ones leave the caller's list, so later rooms cannot select them.
            bookableAccommodations.RemoveAll(a => bookableAccommodation.LinkedAccommodations.Split(',').Contains(a.ID.ToString()));

            // Calculation is enabled only for the AddAccommodatie call and stays disabled
            // afterwards, while the channel's amount, term and price are written.
            _reserveringController.DisableBereken = false;
            int accId = _reserveringController.AddAccommodatie(bookableAccommodation.ID, false, null, null);
            _reserveringController.DisableBereken = true;
            _reserveringController.WijzigAantal(accId, 1);
            // The term counts calendar days only: a room from day 3 to day 10 gives 7, whatever
            // the times of day.
            _reserveringController.WijzigTermijn(accId, (room.End.Date - room.Start.Date).Days);
            // With amount 1, the room's total becomes the unit price.
            _reserveringController.WijzigEenheidPrijs(accId, room.Total);
            _reserveringController.WijzigActie(accId, null);

            SetPriceCalculation(reservation, room, accId);

            // A separate cost period is set only when the room's dates differ from the
            // reservation's, or for Cloudbeds.
            if (room.Start.Date != reservation.Start.Value.Date || room.End.Date != reservation.End.Value.Date || reservation.ChannelType == ChannelType.CloudbedsServer)
            {
                // A room time of exactly midnight is taken as "no time given", and the
                // reservation's arrival (or departure) time of day is added. Example: a start at
                // 00:00 and an arrival at 15:00 gives 15:00 on the room's start date.
                if (room.Start.Hour == 0 && room.Start.Minute == 0)
                {
                    room.Start = room.Start.AddHours(_reserveringController.Reservering.Aankomstdatum.Hour);
                    room.Start = room.Start.AddMinutes(_reserveringController.Reservering.Aankomstdatum.Minute);
                }
                if (room.End.Hour == 0 && room.End.Minute == 0)
                {
                    room.End = room.End.AddHours(_reserveringController.Reservering.Vertrekdatum.Hour);
                    room.End = room.End.AddMinutes(_reserveringController.Reservering.Vertrekdatum.Minute);
                }
                _reserveringController.WijzigKostenVanaf(accId, room.Start);
                _reserveringController.WijzigKostenTotEnMet(accId, room.End);
            }

            _reserveringController.LockRow(accId, true);

            var rateplanId = GetRatePlanId(reservation, room, bookableAccommodation.ID);
            // GetRatePlanId returns 0 for no match, so the line's rate plan is changed only when
            // one is found.
            if (rateplanId != 0)
            {
                _reserveringController.WijzigRateplan(accId, rateplanId);
            }

            _logger.Info("Added accommodatie regel", accId);
            return bookableAccommodation;
        }

        /// <summary>
        /// The rate plan whose channel manager code or channel rate code is the room's rate plan code
        /// (case ignored, as the channel room screen matches), not deleted and open to the
        /// accommodation (linked to it or to none); 0 when there is none.
        /// </summary>
        public int GetRatePlanId(ChannelReservation reservation, ChannelRoom room, int? accommodationId)
        {
            var code = room?.RatePlanCode;
            if (string.IsNullOrWhiteSpace(code)) return 0;
            // ToList loads all non-deleted plans with their settings and accommodations, so the
            // case-insensitive comparison runs in memory. When several plans fit, the first one
            // returned wins.
            var plan = _unitOfWork.Rateplan.AsNoTracking().Include(r => r.RateplanChannelSettings).Include(r => r.RateplanAccommodation)
                .Where(r => r.IsDeleted == null).ToList()
                .FirstOrDefault(r => (string.Equals(r.ChannelManagerCode, code, StringComparison.OrdinalIgnoreCase)
                        || r.RateplanChannelSettings.Any(s => string.Equals(s.ChannelRateCode, code, StringComparison.OrdinalIgnoreCase)))
                    && (accommodationId == null || !r.RateplanAccommodation.Any() || r.RateplanAccommodation.Any(a => a.AccommodationID == accommodationId)));
            return plan?.ID ?? 0;
        }

        public void SetPriceCalculation(ChannelReservation reservation, ChannelRoom room, int regel)
        {
            // && binds before ||. Text is written when there are rates, or when a promotion has a
            // name; otherwise the calculation is not touched.
            if (room.Rates != null && room.Rates.Any() || room.Promotion?.Name != null)
            {
                string text = "";
                var culture = System.Globalization.CultureInfo.CreateSpecificCulture("en-US");
                // One paragraph per rate, with the short date and two decimals in en-US format. A
                // total of 85.5 in EUR ends as "EUR 85.50". With no rates, this adds an empty
                // string.
                text += string.Join(Environment.NewLine, (room.Rates ?? new List<ChannelRate>()).Select(x => "<p>From " + x.Start.ToString("d", culture) + ": " + reservation.Currency + " " + x.Total.ToString("0.00", culture) + "</p>"));

                // The promotion paragraph is added only for a name that is not blank.
                if (room.Promotion?.Name != null && !room.Promotion.Name.IsNullOrEmptyOrWhiteSpace())
                {
                    text += "<p>Promotion:<br/>" + room.Promotion.Name + "<br/>" + room.Promotion.Description + "</p>" + Environment.NewLine;
                }
                _reserveringController.WijzigCalculation(regel, text);
            }
        }

        public void UpdateAvailability(ChannelReservation reservation, Reservering reservering = null)
        {
            // Reads every logged version of this channel reservation, matched by channel id and
            // channel type, so earlier room codes and dates count as well.
            var logsSerializedReservations = _unitOfWork.ChannelReservationLog.FindWhere(r => r.ChannelReservationId == reservation.Id && r.ChannelType == (int)reservation.ChannelType).Select(r => r.SerializedChannelReservation).ToList();

            var InternalAccommodations = new List<int>();
            var ExternalRoomCodes = new List<string>();

            // MaxValue and MinValue are used when neither the channel nor the reservation has a
            // date. Any real start or end from a log then replaces them, because of the < and >
            // comparisons below.
            var start = reservation.Start ?? reservering?.Aankomstdatum ?? DateTime.MaxValue;
            var end = reservation.End ?? reservering?.Vertrekdatum ?? DateTime.MinValue;

            if (reservation.Rooms != null)
            {
                foreach (var room in reservation.Rooms)
                {
                    ExternalRoomCodes.Add(room.RoomCode);
                }
            }
            foreach (var serializedReservation in logsSerializedReservations)
            {
                var logReservation = serializedReservation.FromJson<ChannelReservation>();
                if (logReservation.Rooms != null)
                {
                    foreach (var room in logReservation.Rooms)
                    {
                        ExternalRoomCodes.Add(room.RoomCode);
                    }
                    // Only logs that carry rooms can widen the range. The result runs from the
                    // earliest start to the latest end over all versions.
                    if ((logReservation.Start ?? reservering?.Aankomstdatum ?? DateTime.MaxValue) < start)
                    {
                        start = logReservation.Start ?? reservering?.Aankomstdatum ?? DateTime.MaxValue;
                    }
                    if ((logReservation.End ?? reservering?.Vertrekdatum ?? DateTime.MinValue) > end)
                    {
                        end = logReservation.End ?? reservering?.Vertrekdatum ?? DateTime.MinValue;
                    }
                }
            }
            // Duplicates are removed so that a room code present in several versions is updated
            // once.
            ExternalRoomCodes = ExternalRoomCodes.Distinct().ToList();

            if (end < DateTime.Now)
            {
                foreach (var room in ExternalRoomCodes)
                {
                    int roomId;
                    // FirstOrDefault on an int gives 0 when no accommodation has this channel
                    // identifier for this channel type, and 0 skips the update. RunSync blocks
                    // until the update finishes.
                    if ((roomId = _unitOfWork.Accommodatie.FindWhere(a => a.AccommodatieChannelSettings.Where(x => x.ChannelAccommodatieIdentifier == room && x.ChannelType == (int)reservation.ChannelType).Any()).Select(a => a.ID).FirstOrDefault()) != 0)
                    {
                        AsyncHelpers.RunSync(async () => await _updateChannels.UpdateAvailabilityAsync(start, end, roomId, roomId, UpdateType.Reservation));
                    }
                    // Independently of the check above, the code is also matched against
                    // CubilisId, so one room code can trigger two updates.
                    if ((roomId = _unitOfWork.Accommodatie.FindWhere(a => a.CubilisId == room).Select(a => a.ID).FirstOrDefault()) != 0)
                    {
                        AsyncHelpers.RunSync(async () => await _updateChannels.UpdateAvailabilityAsync(start, end, roomId, roomId, UpdateType.Reservation));
                    }
                }
            }

            if (reservering != null)
            {
                // For the internal reservation, each accommodation line updates its own cost
                // period. A missing period bound falls back to the reservation's arrival or
                // departure.
                foreach (var accommodatieRegel in reservering.ReserveringRegel.Where(rr => rr.RegelSoort == RegelSoort.Accommodatie))
                {
                    AsyncHelpers.RunSync(async () => await _updateChannels.UpdateAvailabilityAsync(accommodatieRegel.KostenVanaf.GetValueOrDefault(reservering.Aankomstdatum), accommodatieRegel.KostenTotEnMet.GetValueOrDefault(reservering.Vertrekdatum), accommodatieRegel.Accommodatie.Value, accommodatieRegel.Accommodatie.Value, UpdateType.Reservation));
                }
            }
        }

        public async Task AddChannelReservationLog(ChannelReservation reservation, int internalReservationId)
        {
            // A receive time before the year 2000, such as an unset DateTime, is replaced with the
            // current UTC time. The caller's object is changed before serialization, so the stored
            // JSON carries the new time too.
            if (reservation.ReceivedAt < new DateTime(2000, 1, 1))
            {
                reservation.ReceivedAt = DateTime.UtcNow;
            }
            // Both the channel id and the partner id are stored. UpdateAvailability searches by
            // the channel id, GetExistingReservation by the partner id.
            var cLog = new ChannelReservationLog()
            {
                ChannelType = (int)reservation.ChannelType,
                Source = reservation.Source,
                ChannelReservationId = reservation.Id,
                PartnerReservationId = reservation.PartnerId,
                InternalReservationId = internalReservationId,
                Status = (int)reservation.Status,
                ReceivedAt = reservation.ReceivedAt,
                CreationDate = reservation.CreationDate,
                Start = reservation.Start,
                End = reservation.End,
                SerializedChannelReservation = reservation.ToJsonString(),
                OriginalXml = reservation.OriginalXml
            };
            _unitOfWork.ChannelReservationLog.Add(cLog);

            // The log row is saved at once by committing the unit of work.
            await _unitOfWork.CommitAsync();
        }

        public void AddChildrenCounts(IEnumerable<ChannelChild> children)
        {
            // With no child data, both counts are cleared.
            if (children == null)
            {
                _reserveringController.WijzigAantalBaby(null);
                _reserveringController.WijzigAantalKind(null);
                return;
            }

            var settings = _settingsController.GetSettings();

            // With no baby age limit configured, every child counts as a kid and the baby count is
            // cleared.
            if (settings.Baby == null)
            {
                _reserveringController.WijzigAantalBaby(null);
                _reserveringController.WijzigAantalKind(children.Select(x => x.Count).Sum());
                return;
            }

            var countChild = 0;
            var countBaby = 0;
            foreach (var child in children)
            {
                // Age above the limit counts as a kid; an age equal to or below it counts as a
                // baby. Example: limit 2, groups of ages 1 (1 child), 2 (1 child) and 5 (2
                // children) give 2 babies and 2 kids.
                if (child.Age > settings.Baby)
                {
                    countChild += child.Count;
                }
                else
                {
                    countBaby += child.Count;
                }
            }

            // A total of zero is written as null rather than 0, for both counts.
            if (countChild > 0)
                _reserveringController.WijzigAantalKind(countChild);
            else
                _reserveringController.WijzigAantalKind(null);
            if (countBaby > 0)
                _reserveringController.WijzigAantalBaby(countBaby);
            else
                _reserveringController.WijzigAantalBaby(null);
        }

        public async Task ApplyTouroperatorWithCosts(ChannelReservation channelReservation)
        {
            var touroperators = await _customerController.GetTouroperators();
            // The source is compared case-insensitively with both the name and the channel manager
            // code, and the first match is taken.
            var touroperator = touroperators.Where(t =>
                t.Naam.ToLower() == channelReservation.Source.ToLower()
                || t.ChannelManagerCode.ToLower() == channelReservation.Source.ToLower()
            ).FirstOrDefault();

            if (touroperator != null)
            {
                _reserveringController.WijzigTouroperator(touroperator);
            }

            // The commission is set whenever it is positive, even when no tour operator matched.
            if (channelReservation.CommissionTotal > 0)
            {
                _reserveringController.WijzigTouroperatorProvisieBedrag(channelReservation.CommissionTotal);
            }
        }
    }
}
