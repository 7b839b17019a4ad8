/*
 * Imports a batch of channel reservations into the internal reservation system, skipping any whose
 * external id is already known. Handle walks the batch, and for each item ImportReservationAsync
 * builds a reservation through one shared reservation controller: customer, dates, memo, guests,
 * accommodation lines, services and costs, and then it saves. GetBookableAccommodations matches
 * the channel room codes to free accommodations. Import errors are logged and audited, and a
 * notification mail is sent. The three error mails share one cache key per reservation, so only
 * the first of them goes out within 25 hours. Handle must set _emailAddress before any mail helper
 * runs.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Requests;
using Garrofen.Business.Services;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Gateways.Interfaces.ChannelManagers;
using Garrofen.Messaging.Interfaces;
using Garrofen.Models;
using Garrofen.ReserveringsProgramma.Controllers;
using ServiceStack;
using ServiceStack.Caching;
using ServiceStack.Logging;
using Garrofen.Shared;
using ChannelType = Garrofen.Gateways.Interfaces.ChannelManagers.ChannelType;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Handles ImportNewReservationsRequest. It keeps per-call state in _emailAddress and in the
    /// single reservation controller, so it assumes one import runs at a time on each instance.
    /// </summary>
    public class ImportNewReservationsRequestHandler : IHandleAsync<ImportNewReservationsRequest>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ISettingsController _settingsController;
        private readonly ICustomerController _customerController;
        private readonly ILog _logger;
        private readonly IProvideFreeAccommodation _provideFreeAccommodation;
        private readonly IEmailController _emailController;
        private readonly ICacheClient _cacheClient;
        /// <summary>
        /// Stateful controller: Create() starts the reservation being built, and its Reservering
        /// property is read again in Handle after the import to compose the notification mail.
        /// </summary>
        private readonly IReserveringBeheerController _reserveringController;
        private readonly IImportReservationsHelper _importReservationsHelper;
        private readonly IAuditHelper _auditHelper;
        private readonly IHaveConnectionString _connectionString;
        /// <summary>
        /// Set at the start of each Handle call from the online settings. All mail helpers send to
        /// this address.
        /// </summary>
        private string _emailAddress;

        public ImportNewReservationsRequestHandler(
            IUnitOfWork unitOfWork,
            ISettingsController settingsController,
            ICustomerController customerController,
            IReserveringBeheerController reserveringController,
            IProvideFreeAccommodation provideFreeAccommodation,
            ICacheClient cacheClient,
            IEmailController emailController,
            IImportReservationsHelper importReservationsHelper,
            IAuditHelper auditHelper,
            IHaveConnectionString connectionString)
        {
            _reserveringController = reserveringController;
            _customerController = customerController;
            _settingsController = settingsController;
            _unitOfWork = unitOfWork;
            _provideFreeAccommodation = provideFreeAccommodation;
            _cacheClient = cacheClient;
            _emailController = emailController;
            _importReservationsHelper = importReservationsHelper;
            _auditHelper = auditHelper;
            // Gives the import helper the same controller instance this handler drives, so the
            // helper's Add* calls and this class's Wijzig* calls act on one controller.
            _importReservationsHelper.SetController(_reserveringController);
            _connectionString = connectionString;
            _logger = LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// Imports each reservation independently: a failure on one is caught inside the loop and
        /// the rest of the batch still runs.
        /// </summary>
        public async Task Handle(ImportNewReservationsRequest request)
        {
            _logger.Info(nameof(ImportNewReservationsRequestHandler), request);

            // An empty batch returns before any settings are loaded or mails are sent.
            if (!request.Reservations.Any())
                return;

            // Both settings are read once per batch. settingsOnline supplies the mail address and
            // the mail-after-booking switch, and settings.Naam is the name used in every mail and
            // passed down to the import.
            var settingsOnline = await _settingsController.GetSettingsOnlineAsync();
            var settings = await _settingsController.GetSettingsAsync();
            _emailAddress = settingsOnline.EmailAdres;

            foreach (var channelReservation in request.Reservations)
            {
                _logger.Info($"Importing new reservation external id {channelReservation.Id} from channel {channelReservation.ChannelType.GetDescription()} for db {_connectionString.Database}");
                // Without an external id, one is built from HotelCode plus the creation ticks. For
                // example, hotel code "H1" with 100 ticks gives "H1100". This gives the duplicate
                // check and the cache key a value to use.
                if (channelReservation.Id == null)
                    channelReservation.Id = channelReservation.HotelCode + $"{channelReservation.CreationDate.Ticks}";

                try
                {
                    // Duplicate guard: a reservation already stored for this channel reservation
                    // is logged and skipped, so re-sending a batch does not create copies.
                    var existingReservation = await _importReservationsHelper.GetExistingReservation(channelReservation);
                    if (existingReservation != null)
                    {
                        _logger.Info($"New reservation external id {channelReservation.Id} already imported, aborting");
                        continue;
                    }

                    // Returns a saved reservation even when the import was only partly successful.
                    // It throws to the catch below only if saving fails as well.
                    var internalReservation = await ImportReservationAsync(channelReservation, settings.Naam);
                    // A ReceivedAt before 1900, such as the DateTime.MinValue default, is replaced
                    // with the local time now before the log and audit records use it.
                    if (channelReservation.ReceivedAt < new DateTime(1900, 1, 1))
                        channelReservation.ReceivedAt = DateTime.Now;
                    await _importReservationsHelper.AddChannelReservationLog(channelReservation, internalReservation.ID);
                    // The first two audit records are dated with the channel's creation and
                    // receipt times, given as UTC. The third stores the saved reservation as JSON
                    // and takes no explicit date.
                    _auditHelper.AddAuditRecord(CrudAction.Create, BusinessType.Reserveringen, null, null, internalReservation.ID, $"Reservation created at {channelReservation.ChannelType.GetDescription()}", channelReservation.CreationDate, TimeZoneInfo.Utc);
                    _auditHelper.AddAuditRecord(CrudAction.Create, BusinessType.Reserveringen, null, null, internalReservation.ID, $"Reservation received from {channelReservation.ChannelType.GetDescription()}", channelReservation.ReceivedAt, TimeZoneInfo.Utc);
                    _auditHelper.AddAuditRecord(CrudAction.Update, BusinessType.Reserveringen, null, internalReservation.ToJsonString(), internalReservation.ID, $"Imported reservation from {channelReservation.ChannelType.GetDescription()}");

                    // The optional mail reads Contactpersoon, AantalPersonen and the
                    // accommodations from the controller's current Reservering, so it has to run
                    // before the next loop iteration calls Create again.
                    if (settingsOnline.SendMailAfterChannelBooking)
                    {
                        var ci = CultureInfo.CreateSpecificCulture("nl-NL");
                        var message = $@"Beste Garrofen gebruiker,{Environment.NewLine}{Environment.NewLine}";
                        message += $@"Er is een nieuwe reservering ontvangen van {channelReservation.ChannelType.GetDescription()} voor {settings.Naam}." + Environment.NewLine + Environment.NewLine;
                        message += $@"Reserveringsnummer {channelReservation.ChannelType.GetDescription()}: {channelReservation.Id}" + Environment.NewLine;
                        message += $@"Reserveringsnummer Garrofen: {internalReservation.Reserveringnummer}{Environment.NewLine}";
                        message += $@"Naam: {_reserveringController.Reservering.Contactpersoon}" + Environment.NewLine;
                        message += $@"Aankomstdatum: {channelReservation.Start.Value.ToString("dd-MM-yyyy")}{Environment.NewLine}";
                        message += $@"Vertrekdatum: {channelReservation.End.Value.ToString("dd-MM-yyyy")}{Environment.NewLine}";
                        message += $@"Aantal personen: {_reserveringController.Reservering.AantalPersonen}{Environment.NewLine}";
                        message += $@"Accommodatie(s): {string.Join(", ", _reserveringController.GetAccommodatiesInReservering().Select(x => x.Naam))}{Environment.NewLine}";
                        // The total is formatted with two decimals in nl-NL culture. For example,
                        // 1234.5 becomes "1234,50" after the currency code.
                        message += $@"Totaal: {channelReservation.Currency} {channelReservation.Total.ToString("0.00", ci)}{Environment.NewLine}{Environment.NewLine}";
                        message += @"Met vriendelijke groet," + Environment.NewLine + @"Team Garrofen";

                        _emailController.SendMail(_emailAddress, $"Nieuwe reservering via {channelReservation.ChannelType.GetDescription()}", message, string.Empty, "info@garrofen.nl", "Garrofen", false);
                    }
                }
                catch (Exception e)
                {
                    // Reached when ImportReservationAsync could not save even a partial
                    // reservation, or when logging, auditing or the optional mail threw after
                    // saving.
                    _logger.Fatal("ImportNewReservationsRequest failed", e);
                    _logger.Info("ImportNewReservationsRequest failed for ", channelReservation);
                    // Calls UpdateAvailability with the channel reservation before the failure
                    // mail is sent.
                    _importReservationsHelper.UpdateAvailability(channelReservation);
                    // If ImportReservationAsync already sent its incomplete mail for this
                    // reservation, the shared cache key is set and this mail is suppressed.
                    SendImportFailedMail(channelReservation, settings.Naam);
                }
            }
        }

        /// <summary>
        /// Builds the reservation step by step on the shared controller. If a step throws, or no
        /// accommodation could be placed, the catch saves whatever was built with status 5 and
        /// sends the incomplete mail. Otherwise it saves with status Gedownload.
        /// </summary>
        private async Task<Reservering> ImportReservationAsync(ChannelReservation channelReservation, string naam)
        {
            var aankomst = channelReservation.Start;
            var vertrek = channelReservation.End;

            try
            {
                // Company names are cut to at most 50 characters. A 60-character name keeps its
                // first 50, and a blank name is left as it is.
                if (!string.IsNullOrWhiteSpace(channelReservation.Customer.CompanyName))
                    channelReservation.Customer.CompanyName = channelReservation.Customer.CompanyName.Substring(0, Math.Min(channelReservation.Customer.CompanyName.Length, 50));

                // The customer is created and stored before Create(), so WijzigKlant can attach it
                // to the new reservation.
                var klant = AddCustomer(channelReservation);
                _reserveringController.Create();
                _reserveringController.WijzigKlant(klant, true);
                _reserveringController.WijzigAankomstDatum(aankomst.Value);
                _reserveringController.WijzigVertrekDatum(vertrek.Value);
                _reserveringController.WijzigBron(channelReservation.Source);
                if (channelReservation.Pets != null)
                    _reserveringController.WijzigAantalHuisdier(channelReservation.Pets);
                _reserveringController.WijzigExternReserveringsnummer(channelReservation.Id);
                // The adult count is the sum of all room guest counts. For example, rooms with 2
                // and 3 guests give 5.
                _reserveringController.WijzigAantalVolwassen(channelReservation.Rooms.Select(x => x.GuestCount).Sum(), false);
                _importReservationsHelper.AddChildrenCounts(channelReservation.Children);

                // The memo is built in order: a tokenization failure note followed by a separator
                // line, then the channel comment, then one line per special request.
                var memo = "";
                if (channelReservation.TokenizedCreditCard != null)
                {
                    // A failed tokenization is only noted in the memo. The card is stored on the
                    // reservation only when tokenization succeeded.
                    if (!channelReservation.TokenizedCreditCard.Success)
                        memo += "Creditcard tokenization failed: " + channelReservation.TokenizedCreditCard.ErrMessage + Environment.NewLine + "------------------------" + Environment.NewLine;
                    else _reserveringController.SetCreditCard(channelReservation.TokenizedCreditCard.Token, channelReservation.TokenizedCreditCard.MaskedPan, channelReservation.TokenizedCreditCard.Balance, channelReservation.TokenizedCreditCard.IsBusinessToBusiness);
                }

                memo += channelReservation.Comment;

                // Flattens each room's special requests, dropping null room lists and blank
                // entries. A request "late arrival" for room code "R1" becomes "late arrival for
                // room code R1".
                var specialRequests = channelReservation.Rooms.Where(x => x.SpecialRequests != null)
                    .SelectMany(x => x?.SpecialRequests, (room, specialRequest) => new { room, specialRequest })
                    .Where(x => !string.IsNullOrWhiteSpace(x.specialRequest)).Select(x => x.specialRequest + " for room code " + x.room.RoomCode);
                var specialRequestsText = string.Join(Environment.NewLine, specialRequests);
                if (!string.IsNullOrWhiteSpace(specialRequestsText))
                {
                    // A newline separator is added only when the memo already has text, so a memo
                    // with only special requests does not start with an empty line.
                    memo += memo.IsNullOrEmptyOrWhiteSpace() ? "" : Environment.NewLine;
                    memo += specialRequestsText;
                }
                
                // For the channel type named here, the text goes to the internal memo field
                // through WijzigMemoIntern. All other channels get it through WijzigMemo.
                if (channelReservation.ChannelType == ChannelType.Airbnb)
                    _reserveringController.WijzigMemoIntern(memo);
                else
                    _reserveringController.WijzigMemo(memo);
                _reserveringController.WijzigDatum(channelReservation.CreationDate);

                // Calculation stays disabled while lines are added, and is re-enabled only just
                // before the single Bereken call near the end.
                _reserveringController.DisableBereken = true;

                // Guests are placed per room if any room carries guest identifiers. Otherwise all
                // guests are added once without a room, here.
                var shouldAddGuestsPerRoom = channelReservation.Rooms.Select(x => x.GuestIdentifiers)
                    .Where(x => x != null).Any();
                if (!shouldAddGuestsPerRoom)
                {
                    if (channelReservation.Guests != null)
                    {
                        foreach (var g in channelReservation.Guests)
                            _importReservationsHelper.AddReiziger(g, klant);
                    }
                }

                // Returns the free accommodations matching the room codes. When some code has no
                // free match, non-blocked ones are added as well, and a mail has been sent.
                var accommodations = await GetBookableAccommodations(channelReservation, aankomst.Value, vertrek.Value, naam);
                var hasFailedWhileAddingAccommodations = false;
                var hasFailedWhileAddingAccommodationsMessage = "";
                Accommodatie internalRoom = null;

                // A null list is recorded as a failure instead of throwing at once, so the rest of
                // the reservation is still built and saved.
                if (accommodations == null)
                {
                    hasFailedWhileAddingAccommodations = true;
                    hasFailedWhileAddingAccommodationsMessage = "No bookable accommodations found.";
                }
                else
                {
                    // Every room gets an accommodation line attempt. A room with no match adds a
                    // line to the failure message, and the loop continues with the other rooms.
                    foreach (var room in channelReservation.Rooms)
                    {
                        internalRoom = _importReservationsHelper.AddAccommodationRegel(channelReservation, accommodations,
                            room);
                        if (internalRoom == null)
                        {
                            hasFailedWhileAddingAccommodations = true;
                            hasFailedWhileAddingAccommodationsMessage +=
                                "Could not find a bookable accommodation for channel " +
                                channelReservation.ChannelType.GetDescription() + " with room code " + room.RoomCode +
                                Environment.NewLine;
                        }
                        else
                        {
                            // Room-level services are linked to the accommodation ID this room was
                            // placed on.
                            if (room.Services != null)
                                foreach (var service in room.Services)
                                    _importReservationsHelper.AddServiceRegel(internalRoom.ID, service);

                            if (shouldAddGuestsPerRoom)
                            {
                                foreach (var guestIdentifier in room.GuestIdentifiers)
                                {
                                    // Single throws when no guest, or more than one guest, has
                                    // this identifier. That exception leads to the partial save in
                                    // the catch.
                                    var guest = channelReservation.Guests.Where(x => x.GuestIdentifier == guestIdentifier)
                                        .Single();
                                    _importReservationsHelper.AddReiziger(guest, klant, internalRoom.ID);
                                }

                                // Rooms with fewer named guests than their guest count get empty
                                // traveller entries. For example, a guest count of 4 with 3
                                // identifiers adds 1 empty entry, and a negative difference adds
                                // none.
                                var emptyGuestCount = room.GuestCount - room.GuestIdentifiers.Count();

                                for (var i = 0; i < emptyGuestCount; i++)
                                {
                                    _importReservationsHelper.AddReiziger(null, klant, internalRoom.ID);
                                }
                            }
                        }
                    }

                    // zet eventuele extra kosten rateplan

                    for (var i = 0; i < _reserveringController.Reservering.ReserveringRegel.Count; i++)
                    {
                        // The loop condition re-reads Count, so surcharge lines appended inside
                        // the loop are also visited.
                        ReserveringRegel regelitem = _reserveringController.Reservering.ReserveringRegel[i];
                    
                        if (regelitem.ToegepasteRateplan != null)
                        {
                            // Loads the rate plan applied to this line together with its costs.
                            var rateplan = _unitOfWork.Rateplan.IncludeOptimized(r => r.Costs)
                                .Where(r => r.ID == regelitem.ToegepasteRateplan)
                                .FirstOrDefault();
                        
                            int v;
                        
                            foreach (RateplanCosts cost in rateplan.Costs)
                            {
                                // A cost gets a RateplanToeslag line only when no existing line
                                // has that cost as Extrakosten, so each cost is added once even
                                // when several lines use the same rate plan.
                                if (!_reserveringController.Reservering.ReserveringRegel.Any(r => r.Extrakosten == cost.CostID))
                                {
                                    v = _reserveringController.AddReserveringRegel(RegelSoort.RateplanToeslag);
                                    _reserveringController.WijzigCode(v, cost.CostID);
                                }
                            }
                        
                        }
                    }
                    
                    // Runs after the surcharge lines are added, so WijzigActie(i, null) is applied
                    // to every line, the new ones included.
                    for (var i = 0; i < _reserveringController.Reservering.ReserveringRegel.Count; i++)
                        _reserveringController.WijzigActie(i, null);
                }

                // Reservation-level services go to the placed room only when there is exactly one
                // channel room. With several rooms, or no placed room, kamerId stays null.
                if (channelReservation.Services != null)
                {
                    int? kamerId = null;
                    if (internalRoom != null && channelReservation.Rooms.Count() == 1)
                        kamerId = internalRoom.ID;

                    foreach (var service in channelReservation.Services)
                    {
                        // Missing nights default to the calendar-day span. For example, arrival on
                        // the 1st and departure on the 4th gives 3.
                        if (service.Nights == null)
                            service.Nights = (vertrek.GetValueOrDefault().Date - aankomst.GetValueOrDefault().Date).Days;
                        // Missing guest counts default to the total over all rooms, the same sum
                        // used for the adult count.
                        if (service.GuestCount == null)
                            service.GuestCount = channelReservation.Rooms.Select(x => x.GuestCount).Sum();
                        _importReservationsHelper.AddServiceRegel(kamerId, service);
                    }
                }

                // Tour operator costs are applied after calculation is re-enabled and before the
                // single Bereken call.
                _reserveringController.DisableBereken = false;
                await _importReservationsHelper.ApplyTouroperatorWithCosts(channelReservation);
                // Notifications stay off from here until the finally block, which covers the
                // calculation and both saves, including the save in the catch.
                _reserveringController.DisableNotify = true;
                _reserveringController.Bereken();
                _reserveringController.BerekenBetaaldatums();

                // Gedownload is set before the failure check. If the check throws, the catch
                // overwrites it with 5.
                _reserveringController.Reservering.Status = (short)ReserveringStatus.Gedownload;

                // Throwing here sends the run to the catch, which saves what was built with status
                // 5 and sends the incomplete mail.
                if (hasFailedWhileAddingAccommodations)
                {
                    throw new Exception(hasFailedWhileAddingAccommodationsMessage);
                }

                // Checks for duplicates again just before saving. If a reservation with this
                // external id exists by now, it is returned and nothing new is saved.
                var existingReservation = await _importReservationsHelper.GetExistingReservation(channelReservation);
                if (existingReservation != null)
                    return existingReservation;

                // UpdateFromChannel returns a tuple; its first item is the saved reservation that
                // Handle uses for logs, audits and the mail.
                return _reserveringController.UpdateFromChannel(UpdateCheckAction.None).Item1;
            }
            catch (Exception e)
            {
                _logger.Fatal(
                    $"Fout bij volledig opslaan reservering voor Database: {_unitOfWork.DatabaseName} - Bron: {channelReservation.Source} - Channel type: {channelReservation.ChannelType.GetDescription()} - Extern reserveringsnummer: {channelReservation.Id}: {e}",
                    e);
                // This mail sets the shared cache key, so a later failed mail for the same
                // reservation within 25 hours is skipped.
                SendImportIncompleteMail(channelReservation, naam);
                _logger.Info("Probeer op te slaan wat er wel is gelukt...");
                // Status 5 marks a reservation saved after a failed import, so it is not left as
                // downloaded.
                _reserveringController.Reservering.Status = 5; // Import foutmelding
                // If this save throws too, the exception leaves the method after the finally block
                // and reaches the catch in Handle.
                return _reserveringController.UpdateFromChannel(UpdateCheckAction.None).Item1;
            }
            finally
            {
                // Always re-enables notifications on the shared controller, whether the import
                // saved normally, saved partly or threw.
                _reserveringController.DisableNotify = false;
            }
        }

        /// <summary>
        /// Collects free accommodations for the reservation's room codes and dates. The field a
        /// room code is matched against depends on the channel type. Never returns null.
        /// </summary>
        private async Task<List<Accommodatie>> GetBookableAccommodations(ChannelReservation reservation, DateTime aankomst, DateTime vertrek, string naam)
        {
            List<int> accIds;
            // A lazy query that is enumerated several times below. It keeps duplicate room codes,
            // which matters for the count check further down.
            var roomCodes = reservation.Rooms.Select(x => x.RoomCode);

            // For these two channel types, room codes are matched to the channel-specific
            // identifiers in the accommodation channel settings, and only for settings of that
            // same channel type.
            if (reservation.ChannelType == ChannelType.Lastminute || reservation.ChannelType == ChannelType.DirectBookingApi)
            {
                accIds = _unitOfWork.AccommodatieChannelSetting.AsNoTracking().Where(x =>
                        x.ChannelType == (int)reservation.ChannelType &&
                        roomCodes.Contains(x.ChannelAccommodatieIdentifier) && x.Accommodatie.IsDeleted == null).Select(x => x.Accommodatie.ID)
                    .ToList();
            }
            else if (reservation.ChannelType == ChannelType.Webhotelier)
            {
                // For this channel type, room codes are matched to TorCode on online-bookable,
                // non-deleted accommodations.
                accIds = _unitOfWork.Accommodatie.AsNoTracking()
                    .Where(x => x.OnlineBeschikbaar == true && roomCodes.Contains(x.TorCode) && x.IsDeleted == null)
                    .Select(x => x.ID).ToList();
            }
            else
            {
                // All remaining channel types match room codes to CubilisId, with the same online
                // and not-deleted filters.
                accIds = _unitOfWork.Accommodatie.AsNoTracking()
                    .Where(x => x.OnlineBeschikbaar == true && (roomCodes.Contains(x.CubilisId)) && x.IsDeleted == null)
                    .Select(x => x.ID).ToList();
            }

            // Reloads the matched accommodations with their channel settings, which the
            // first-branch check below reads.
            var accommodations = _unitOfWork.Accommodatie.IncludeOptimized(x => x.AccommodatieChannelSettings).Where(x => accIds.Contains(x.ID)).ToList();

            var bookableAccommodations = new List<Accommodatie>();

            // Only IDs from accIds are passed in. First throws if a returned ID is missing from
            // the loaded list.
            var freeAccommodationIds = await _provideFreeAccommodation.GetFreeAccommodations(accIds, aankomst, vertrek);

            foreach (var id in freeAccommodationIds)
                bookableAccommodations.Add(accommodations.First(a => a.ID == id));

            // Set when a room code has no free match, or when there are fewer free accommodations
            // than room codes.
            var notfound = false;

            if (reservation.ChannelType == ChannelType.Lastminute || reservation.ChannelType == ChannelType.DirectBookingApi)
            {
                // Each room code needs a free accommodation carrying a channel setting with that
                // identifier for this channel type.
                foreach (var roomcode in roomCodes)
                {
                    if (!bookableAccommodations.Where(b =>
                            b.AccommodatieChannelSettings.Any(s =>
                                s.ChannelAccommodatieIdentifier == roomcode && s.ChannelType == (int)reservation.ChannelType)).Any())
                        notfound = true;
                }
            }
            else if (reservation.ChannelType == ChannelType.Webhotelier)
            {
                foreach (var roomcode in roomCodes)
                {
                    if (!bookableAccommodations.Where(b =>
                            b.TorCode == roomcode).Any())
                        notfound = true;    
                }
            }
            else
            {
                foreach (var roomcode in roomCodes)
                {
                    if (!bookableAccommodations.Where(b =>
                            b.CubilisId == roomcode).Any())
                        notfound = true;    
                }
            }

            // Catches a shortage that the per-code checks miss. Two rooms with the same code but
            // only one free accommodation give 1 < 2.
            if (bookableAccommodations.Count() < roomCodes.Count())
                notfound = true;

            // On a shortage, the admin is mailed and the list is widened with accommodations that
            // are not blocked for the dates, so the caller can still try to place the rooms.
            if (notfound)
            {
                _logger.Fatal("Geen vrije accommodatie gevonden voor roomcodes " + string.Join(",", roomCodes) +
                              " van hotelcode " + reservation.HotelCode + ", channel " +
                              reservation.ChannelType.GetDescription());
                SendImportNotPlacedMail(reservation, naam);
                
                // Widens the list to accommodations that are not blocked for these dates, taken
                // from the same reloaded list.
                var nonBlockedAccommodationIds = _provideFreeAccommodation.GetAllNonBlocked(accIds, aankomst, vertrek);
                bookableAccommodations.AddRange(accommodations.Where(a => nonBlockedAccommodationIds.Contains(a.ID)));
            }

            // Distinct drops accommodations added twice, such as a free one that was also returned
            // as non-blocked. Both entries are the same instances from the accommodations list.
            return bookableAccommodations.Distinct().ToList();
        }

        /// <summary>
        /// Creates and stores a new customer filled from the channel data. The returned customer is
        /// attached to the reservation and used for travellers.
        /// </summary>
        private Klant AddCustomer(ChannelReservation reservation)
        {
            var klant = _customerController.CreateCustomer(KlantType.Klant);
            // The code is cleared before the channel data is filled in and the customer is
            // updated.
            klant.Code = null;
            _importReservationsHelper.FillKlantData(reservation, klant);
            _customerController.UpdateCustomer(klant);
            return klant;
        }

        /// <summary>
        /// Sent when rooms could not be placed on free accommodations. Like the other two mails, it
        /// is skipped if the reservation's cache key already holds a value.
        /// </summary>
        private void SendImportNotPlacedMail(ChannelReservation reservation, string naam)
        {
            // All three mail helpers read and write the same key, so only the first of them per
            // reservation is sent within the 25-hour expiry.
            var result = _cacheClient.Get<string>(GetCacheKey(reservation));
            if (string.IsNullOrWhiteSpace(result))
            {
                // The cache entry stores the external id and expires 25 hours after the mail is
                // sent.
                _cacheClient.Add(GetCacheKey(reservation), reservation.Id, DateTime.Now.AddHours(25.0));

                var message = $@"Beste Garrofen gebruiker,{Environment.NewLine}{Environment.NewLine}Er kon een reservering met {reservation.ChannelType.GetDescription()} nummer {reservation.Id} voor {naam} niet direct geplaatst worden. Probeer ruimte vrij te maken in het planbord zodat de reservering alsnog geplaatst kan worden.{Environment.NewLine}{Environment.NewLine}De boeking is te vinden onder de Downloads met de status 'Fout'. U kunt na het maken van ruimte deze boeking verder verwerken op de juiste accommodatie.{Environment.NewLine}{Environment.NewLine}Met vriendelijke groet,{Environment.NewLine}Garrofen.nl";

                _emailController.SendMail(_emailAddress, $"Fout bij downloaden reservering van {reservation.ChannelType.GetDescription()}", message, string.Empty, "info@garrofen.nl", "Garrofen", false);
            }
        }

        /// <summary>
        /// Sent from Handle when an import fails completely. It points the user to the channel to
        /// add the reservation by hand.
        /// </summary>
        private void SendImportFailedMail(ChannelReservation reservation, string naam)
        {
            var result = _cacheClient.Get<string>(GetCacheKey(reservation));
            if (string.IsNullOrWhiteSpace(result))
            {
                _cacheClient.Add(GetCacheKey(reservation), reservation.Id, DateTime.Now.AddHours(25.0));

                var message = $@"Beste Garrofen gebruiker,{Environment.NewLine}{Environment.NewLine}Een reservering van {reservation.ChannelType.GetDescription()} met reserveringsnummer {reservation.Id} voor {naam} kon niet automatisch geplaatst worden. U kunt de reservering aan de hand van het nummer opzoeken bij {reservation.ChannelType.GetDescription()} en handmatig aan Garrofen toevoegen.{Environment.NewLine}{Environment.NewLine}Met vriendelijke groet,{Environment.NewLine}Garrofen.nl";

                _emailController.SendMail(_emailAddress, $"Fout bij downloaden reservering van {reservation.ChannelType.GetDescription()}", message, string.Empty, "info@garrofen.nl", "Garrofen", false);
            }
        }

        /// <summary>
        /// Sent from the import's catch after a partial save. It asks the user to compare the
        /// channel booking with the saved reservation that has the same external id.
        /// </summary>
        private void SendImportIncompleteMail(ChannelReservation reservation, string naam)
        {
            var result = _cacheClient.Get<string>(GetCacheKey(reservation));
            if (string.IsNullOrWhiteSpace(result))
            {
                _cacheClient.Add(GetCacheKey(reservation), reservation.Id, DateTime.Now.AddHours(25.0));

                var message = $@"Beste Garrofen gebruiker,{Environment.NewLine}{Environment.NewLine}Een reservering van {reservation.ChannelType.GetDescription()} met reserveringsnummer {reservation.Id} voor {naam} kon niet volledig geplaatst worden. U kunt de reservering aan de hand van het nummer opzoeken bij {reservation.ChannelType.GetDescription()} en vergelijken met de reservering in Garrofen met hetzelfde externe reserveringsnummer.{Environment.NewLine}{Environment.NewLine}Met vriendelijke groet,{Environment.NewLine}Garrofen.nl";

                _emailController.SendMail(_emailAddress, $"Fout bij downloaden reservering van {reservation.ChannelType.GetDescription()}", message, string.Empty, "info@garrofen.nl", "Garrofen", false);
            }
        }

        /// <summary>
        /// The key combines the channel type and the external id. For example, external id "H1100"
        /// gives "ImportNewReservation_" + channel type + "_H1100".
        /// </summary>
        private string GetCacheKey(ChannelReservation reservation)
        {
            return "ImportNewReservation_" + reservation.ChannelType + "_" + reservation.Id;
        }
    }
}
