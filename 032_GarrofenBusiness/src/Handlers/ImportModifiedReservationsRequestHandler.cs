/*
 * Applies modifications that channels send for existing bookings. For each ChannelReservation,
 * Handle finds the stored Reservering. If its status is at or above ReserveringStatus.Vertrokken,
 * the message goes to the new-reservation import instead. If the guest is checked in or arrives
 * today, it mails the configured address rather than changing anything. Otherwise it rebuilds the
 * booking through the shared _reserveringController and commits the result through the unit of
 * work. ModifyReservationAsync does the rebuild: customer, travellers, accommodation lines matched
 * or newly placed, services, costs and fees, then a recalculation, and it mails and throws when
 * rooms cannot be placed. Failure mails are sent at most once per channel and reservation id
 * within a 25-hour cache window.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.Entity;
using System.Linq;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Business.Services;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Gateways.Interfaces.ChannelManagers;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Caching;
using System.Threading.Tasks;
using Garrofen.ReserveringsProgramma.Controllers;
using ServiceStack.Logging;
using Unity;
using Z.EntityFramework.Plus;
using ChannelType = Garrofen.Gateways.Interfaces.ChannelManagers.ChannelType;
using Rateplan = Garrofen.Data.Models.Rateplan;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Every helper here edits the one reservation loaded into _reserveringController. The same
    /// controller is handed to _importReservationsHelper, so helper calls and direct controller
    /// calls act on a shared state.
    /// </summary>
    public class ImportModifiedReservationsRequestHandler : IHandleAsync<ImportModifiedReservationsRequest>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ISettingsController _settingsController;
        private readonly ICustomerController _customerController;
        private readonly ILog _logger;
        private readonly IProvideFreeAccommodation _provideFreeAccommodation;
        private readonly IEmailController _emailController;
        private readonly ICacheClient _cacheClient;
        private readonly IReserveringBeheerController _reserveringController;
        private readonly IUnityContainer _container;
        private readonly IBookingPeriodController _bookingperiodController;
        private readonly IImportReservationsHelper _importReservationsHelper;
        private readonly IAuditHelper _auditHelper;
        private readonly ICostsController _costController;
        private readonly IHaveConnectionString _connectionString;
        /// <summary>
        /// Set at the start of Handle from the online settings. Each mail method uses it as the
        /// recipient, so those methods only have an address once Handle has run.
        /// </summary>
        private string _emailAddress;

        public ImportModifiedReservationsRequestHandler(IUnitOfWork unitOfWork, ISettingsController settingsController,
            ICustomerController customerController, IReserveringBeheerController reserveringController, IProvideFreeAccommodation provideFreeAccommodation, ICacheClient cacheClient,
            IEmailController emailController, IUnityContainer container, IBookingPeriodController bookingperiodController,
            IImportReservationsHelper importReservationsHelper, IAuditHelper auditHelper, ICostsController costsController, IHaveConnectionString connectionString)
        {
            _reserveringController = reserveringController;
            _customerController = customerController;
            _settingsController = settingsController;
            _unitOfWork = unitOfWork;
            _provideFreeAccommodation = provideFreeAccommodation;
            _cacheClient = cacheClient;
            _emailController = emailController;
            _container = container;
            _bookingperiodController = bookingperiodController;
            _auditHelper = auditHelper;
            _importReservationsHelper = importReservationsHelper;
            // Must happen before any helper call, because helper methods such as AddReiziger and
            // AddAccommodationRegel work on the controller's loaded reservation.
            _importReservationsHelper.SetController(_reserveringController);
            _costController = costsController;
            _connectionString = connectionString;
            _logger = LogManager.GetLogger(GetType());
        }

        public async Task Handle(ImportModifiedReservationsRequest request)
        {
            // Both settings records are read once per request and shared by every reservation in
            // the batch; line supplies the name used in the mails.
            InstellingenOnline instelling = await _unitOfWork.InstellingenOnline.GetInstellingOnlineAsync();
            InstellingBase line = await _unitOfWork.Instelling.GetInstellingAsync();
            _emailAddress = instelling.EmailAdres;

            foreach (ChannelReservation reservation in request.Reservations)
            {
                // Both the channel id and our own reservation number are matched. Non-cancelled
                // bookings sort first, then the highest Reserveringnummer, so a live booking wins over
                // cancelled copies and the newest one wins among equals.
                Reservering existingReservation = await _unitOfWork.Reservering.Where(x => x.ExternReserveringnummer == reservation.Id || x.Reserveringnummer.ToString() == reservation.Id)
                    .OrderByDescending(x => x.Annuleringdatum == null)
                    .ThenByDescending(x => x.Reserveringnummer).IncludeOptimized(x => x.ReserveringReiziger).FirstOrDefaultAsync();

                // With no match there is nothing to modify, so the message is logged and dropped;
                // no new booking is created for it.
                if (existingReservation == null)
                {
                    _logger.Warn(
                        $"Reservation {reservation.Id} was modified, but could not find a single reservation with that channelReservationId.");
                    continue;
                }

                // Status is compared as an int, so any status value at or beyond Vertrokken in the
                // enum's order takes this path and the stored booking itself is left untouched.
                if (existingReservation.Status >= (int) ReserveringStatus.Vertrokken)
                {
                    _logger.Error($"Reservation {existingReservation.Reserveringnummer} was modified, but is already departed.");

                    await ImportAsNewReservation(reservation);

                    continue;
                }

                // Keeps the queried entity, because existingReservation is reassigned below to the
                // controller's loaded reservation. The kept reference is the one passed on for
                // modification, channel logging and mails.
                Reservering oldReservation = existingReservation;

                bool guestHasArrivedOrArrivesToday = false;

                int accResId = existingReservation.ID;

                // Loads the reservation into the controller; everything in ModifyReservationAsync
                // edits _reserveringController.Reservering, so this call must come first.
                await _reserveringController.ReadAsync(accResId);
                existingReservation = _reserveringController.Reservering;

                // The running assembly version string is compared ordinally, character by
                // character, with a fixed version string; the arrival guard only applies when it
                // sorts after it.
                if (string.CompareOrdinal(AssemblyVersionHelper.GetVersionNumber(), "16.25.22.13") > 0)
                {
                    // First condition: the stored booking is checked in, or its arrival date is
                    // today by local time.
                    if (existingReservation.Status == (int) ReserveringStatus.Checkedin ||
                        existingReservation.Aankomstdatum.Date == DateTime.Now.Date)
                    {
                        // Formatting and parsing back yields today's date at midnight, used as the
                        // comparison day.
                        string announceDate = DateTime.Now.ToString("yyyy-MM-dd");
                        // Second condition: the new channel stay covers today. With today the
                        // 10th, Start on the 9th and End on the 12th holds. With Start on the 11th
                        // it fails, so the change is applied. A null Start or End makes the lifted
                        // comparison false.
                        if ((reservation.Start?.Date <= DateTime.Parse(announceDate).Date) &&
                            (reservation.End?.Date > DateTime.Parse(announceDate).Date))
                        {
                            guestHasArrivedOrArrivesToday = true;
                        }
                    }
                }

                if (guestHasArrivedOrArrivesToday)
                {
                    // Only a mail is sent; nothing is committed and no channel log is written for
                    // this message.
                    SendImportPreventedBecauseGuestHasArrivedMail(oldReservation, reservation, line);
                }
                else
                {
                    // ModifyReservationAsync throws when rooms cannot be placed. There is no catch
                    // here, so the log, commit and permission check are skipped and the loop ends
                    // for the rest of the batch.
                    Reservering modifiedReservation =
                        await ModifyReservationAsync(oldReservation, reservation, line);
                    // The channel log records the channel and the booking the change was applied to.
                    await _importReservationsHelper.AddChannelReservationLog(reservation, oldReservation.ID);

                    // Persists the controller's result. The customer changes marked in
                    // UpdateCustomer belong to the same unit of work and are committed with it.
                    _unitOfWork.Reservering.Update(modifiedReservation);
                    await _unitOfWork.CommitAsync();

                    // Errors from the permission check are logged and swallowed, so they cannot
                    // undo the commit that already happened.
                    try
                    {
                        await new CheckMutationPermissionController().CheckPermission(modifiedReservation,
                            "Reservering aangepast vanuit " + reservation.ChannelType.ToString(), _settingsController);
                    }
                    catch (Exception exc)
                    {
                        _logger.Error("InfoCheck: general error", exc);
                    }
                }
            }
        }

        /// <summary>
        /// Resolves a dispatcher per call and disposes it afterwards; the single reservation is
        /// wrapped in a one-item list, as the new-import request expects.
        /// </summary>
        private async Task ImportAsNewReservation(ChannelReservation reservation)
        {
            using (IDispatcher dispatcher = _container.Resolve<IDispatcher>())
            {
                await dispatcher.DispatchAsync(new ImportNewReservationsRequest { Reservations = new List<ChannelReservation> { reservation } });
            }
        }

        /// <summary>
        /// Rebuilds the controller's reservation from the channel data and returns the reservation
        /// produced by UpdateFromChannel. Recalculation stays suppressed until all lines are in
        /// place.
        /// </summary>
        private async Task<Reservering> ModifyReservationAsync(Reservering existingReservation,
            ChannelReservation channelReservation, InstellingBase instelling)
        {
            // Value throws if the channel sent no Start or End, so a modification without dates
            // fails before anything is changed.
            DateTime startDate = channelReservation.Start.Value;
            DateTime endDate = channelReservation.End.Value;

            // Fills the customer from the channel data and marks it for update; the save happens
            // in Handle's commit.
            Klant klant = UpdateCustomer(existingReservation, channelReservation);

            // These flags stop an automatic empty line and recalculation while lines are rebuilt.
            // DisableBerekenRegel is cleared near the end, and DisableBereken is cleared just
            // before the final Bereken.
            _reserveringController.DisableAddEmptyRegel = true;
            // The status of the queried reservation is copied onto the controller's copy before
            // editing.
            _reserveringController.Reservering.Status = existingReservation.Status;
            _reserveringController.DisableBereken = true;
            _reserveringController.DisableBerekenRegel = true;
            _reserveringController.WijzigExternReserveringsnummer(channelReservation.Id);

            if (channelReservation.Pets != null)
                _reserveringController.WijzigAantalHuisdier((int?) channelReservation.Pets);

            // The adult count is the sum of GuestCount over all rooms; rooms with 2 and 3 guests
            // give 5.
            _reserveringController.WijzigAantalVolwassen(channelReservation.Rooms.Select(x => x.GuestCount).Sum(),
                false);
            _importReservationsHelper.AddChildrenCounts(channelReservation.Children);
            // A card is only stored when tokenization reported success.
            if (channelReservation.TokenizedCreditCard != null && channelReservation.TokenizedCreditCard.Success)
            {
                _reserveringController.SetCreditCard(channelReservation.TokenizedCreditCard.Token,
                    channelReservation.TokenizedCreditCard.MaskedPan, channelReservation.TokenizedCreditCard.Balance,
                    channelReservation.TokenizedCreditCard.IsBusinessToBusiness);
            }

            // All travellers are removed, iterating backwards so the remaining indexes stay valid;
            // they are re-added from the channel data below.
            for (int i = _reserveringController.Reservering.ReserveringReiziger.Count - 1; i >= 0; i--)
            {
                _reserveringController.RemoveReiziger(i);
            }

            // If any room carries GuestIdentifiers, guests are added per room later via
            // AddReizigersForRoom. Otherwise every channel guest is attached here without an
            // accommodation.
            bool shouldAddGuestsPerRoom = channelReservation.Rooms
                .Select(x => x.GuestIdentifiers).Where(x => x != null).Any();
            if (!shouldAddGuestsPerRoom)
            {
                foreach (ChannelPerson guest in channelReservation.Guests)
                {
                    _importReservationsHelper.AddReiziger(guest, _reserveringController.Reservering.Klant);
                }
            }

            // When either date changed, every line tied to an accommodation is dropped and lines
            // without one stay. GetRoomsToAdd then finds no accommodation lines to link, so every
            // channel room is placed anew.
            if (startDate.Date != _reserveringController.Reservering.Aankomstdatum.Date ||
                endDate.Date != _reserveringController.Reservering.Vertrekdatum.Date)
            {
                for (int i = _reserveringController.Reservering.ReserveringRegel.Count - 1; i >= 0; i--)
                {
                    if (_reserveringController.Reservering.ReserveringRegel[i].Accommodatie != null)
                    {
                        _reserveringController.RemoveReserveringRegel(i);
                    }
                }
            }

            // Dates are set only after the removal, so the date-change test above compares against
            // the stored dates.
            _reserveringController.WijzigAankomstDatum(startDate);
            _reserveringController.WijzigVertrekDatum(endDate);

            // First every accommodation matching a room code is found; then those free for the new
            // dates are picked from them.
            List<Accommodatie> allMatchingAccommodations = GetAllMatchingAccommodaties(channelReservation);
            List<Accommodatie> bookableAccommodations = await GetBookableAccommodations(existingReservation, allMatchingAccommodations, channelReservation, startDate, endDate);

            List<Accommodatie> availableAccommodations = bookableAccommodations;

            // Besides returning the rooms that still need a line, this call updates in place the
            // existing lines it could link to a room and removes the ones it could not.
            IEnumerable<ChannelRoom> roomsToAdd = GetRoomsToAdd(allMatchingAccommodations, channelReservation, shouldAddGuestsPerRoom, _reserveringController.Reservering.Klant);

            bool hasFailedWhileAddingAccommodations = false;
            string hasFailedWhileAddingAccommodationsMessage = "";

            if (availableAccommodations == null)
            {
                hasFailedWhileAddingAccommodations = true;
                hasFailedWhileAddingAccommodationsMessage = "No bookable accommodations found.";
            }
            else
            {
                // Each unmatched room asks the helper for an accommodation line; null means none
                // could be placed. The room code is then appended to the failure message and the
                // loop moves to the next room.
                foreach (var room in roomsToAdd)
                {
                    Accommodatie roomAccommodatie = _importReservationsHelper.AddAccommodationRegel(channelReservation, availableAccommodations, room);
                    if (roomAccommodatie == null)
                    {
                        hasFailedWhileAddingAccommodations = true;
                        hasFailedWhileAddingAccommodationsMessage +=
                            "Could not find a bookable accommodation for channel " +
                            channelReservation.ChannelType.GetDescription() + " with room code " + room.RoomCode +
                            Environment.NewLine;
                        continue;
                    }

                    // Room-level services are tied to the accommodation just placed for that room.
                    if (room.Services != null)
                    {
                        foreach (ChannelService service in room.Services)
                        {
                            _importReservationsHelper.AddServiceRegel(roomAccommodatie.ID, service);
                        }
                    }

                    AddReizigersForRoom(channelReservation, _reserveringController.Reservering.Klant, room, roomAccommodatie.ID,
                        shouldAddGuestsPerRoom);
                }

                // For each line with an applied rate plan, its costs are loaded. Each cost whose
                // CostID is not already on any line's Extrakosten gets a new ExtraKosten line with
                // that code.
                for (int i = 0; i < _reserveringController.Reservering.ReserveringRegel.Count; i++)
                {
                    ReserveringRegel regelitem = _reserveringController.Reservering.ReserveringRegel[i];

                    if (regelitem.ToegepasteRateplan != null)
                    {
                        Rateplan ratePlan = _unitOfWork.Rateplan
                            .IncludeOptimized(r => r.Costs)
                            .Where(r => r.ID == regelitem.ToegepasteRateplan.Value)
                            .FirstOrDefault();

                        int extraCostsRegelIndex = 0;
                        
                        foreach (RateplanCosts cost in ratePlan.Costs)
                        {
                            bool regelAlreadyAdded = _reserveringController.Reservering.ReserveringRegel.Any(r => r.Extrakosten == cost.CostID);

                            if (!regelAlreadyAdded)
                            {
                                extraCostsRegelIndex = _reserveringController.AddReserveringRegel(RegelSoort.ExtraKosten);
                                _reserveringController.WijzigCode(extraCostsRegelIndex, cost.CostID);
                            }
                        }
                    }
                }
            }

            // Reservation-level services are added without an accommodation id.
            if (channelReservation.Services != null)
            {
                foreach (ChannelService service in channelReservation.Services)
                {
                    _importReservationsHelper.AddServiceRegel(null, service);
                }
            }

            decimal? cancellationFee = null;
            // A cancellation fee is only read for ChannelType.Cubilis. It comes from the first
            // service whose Description equals the exact text, and a null Price becomes 0.
            if (channelReservation.ChannelType == ChannelType.Cubilis)
            {
                if (channelReservation.Services != null && channelReservation.Services.Any(x => x.Description == "Cancellation fee"))
                {
                    cancellationFee = channelReservation.Services
                        .Where(x => x.Description == "Cancellation fee")
                        .First().Price.GetValueOrDefault();
                }
            }

            if (cancellationFee != null)
            {
                AddCancellationFee((decimal) cancellationFee);
            }

            // Per-line calculation is switched back on before tour operator costs are applied.
            _reserveringController.DisableBerekenRegel = false;

            await _importReservationsHelper.ApplyTouroperatorWithCosts(channelReservation);

            // Lines are sorted and renumbered before locking, because LockRow addresses lines by
            // index.
            _reserveringController.SortAndRenumberRegels();

            // Each line with an accommodation is locked by its index after renumbering.
            for (int i = 0; i < _reserveringController.Reservering.ReserveringRegel.Count; i++)
            {
                if (_reserveringController.Reservering.ReserveringRegel[i].Accommodatie != null)
                {
                    _reserveringController.LockRow(i, true);
                }
            }

            // Notifications stay off while the full calculation and payment dates are worked out.
            _reserveringController.DisableNotify = true;
            _reserveringController.DisableBereken = false;
            _reserveringController.Bereken();
            _reserveringController.BerekenBetaaldatums();

            // Counts visible accommodation lines against the channel's rooms. Two rooms with only
            // one placed line gives a mismatch: the failed mail goes out and an exception is
            // thrown with whatever failure text was gathered, which may be empty.
            if (_reserveringController.Reservering.ReserveringRegel.Where(r =>
                    r.RegelSoort == RegelSoort.Accommodatie && !r.HideOnPrint).Count() !=
                channelReservation.Rooms.Count())
            {
                SendImportFailedMail(existingReservation, channelReservation);
                throw new Exception(hasFailedWhileAddingAccommodationsMessage);
            }

            // Reached only when the counts agree but a room still failed, and that case gets the
            // not-placed mail instead.
            if (hasFailedWhileAddingAccommodations)
            {
                SendImportNotPlacedMail(existingReservation, channelReservation, instelling);
                throw new Exception(hasFailedWhileAddingAccommodationsMessage);
            }

            // With the counts already equal, no visible accommodation line remains only when the
            // channel sent no rooms.
            if (!_reserveringController.Reservering.ReserveringRegel.Where(r =>
                r.RegelSoort == RegelSoort.Accommodatie && !r.HideOnPrint).Any())
            {
                SendImportNotPlacedMail(existingReservation, channelReservation, instelling);
                throw new Exception(hasFailedWhileAddingAccommodationsMessage);
            }

            // UpdateFromChannel returns a tuple; its first item is the reservation Handle updates
            // and commits.
            return _reserveringController.UpdateFromChannel(UpdateCheckAction.None).Item1;
        }

        /// <summary>
        /// Does nothing unless guests are added per room, or when the accommodation already has
        /// GuestCount travellers. Otherwise it adds each identified guest, then blank travellers to
        /// reach GuestCount. With GuestCount 3 and two identifiers, that gives two named travellers
        /// and one empty one.
        /// </summary>
        private void AddReizigersForRoom(ChannelReservation modifiedReservation, Klant klant, ChannelRoom room, int? accommodationId,
            bool shouldAddGuestsPerRoom)
        {
            if (shouldAddGuestsPerRoom == false)
            {
                return;
            }

            if (room.GuestCount ==
                _reserveringController.Reservering.ReserveringReiziger.Where(r => r.Accommodatie == accommodationId)
                    .Count())
            {
                return;
            }

            foreach (var guestIdentifier in room.GuestIdentifiers)
            {
                // Single throws unless exactly one channel guest carries the identifier.
                ChannelPerson guest = modifiedReservation.Guests.Where(x => x.GuestIdentifier == guestIdentifier)
                    .Single();
                _importReservationsHelper.AddReiziger(guest, klant, accommodationId);
            }

            {
                // With more identifiers than GuestCount the difference is negative and no blank
                // travellers are added.
                int numberOfEmptyPersons = room.GuestCount - room.GuestIdentifiers.Count();
                for (int i = 0; i < numberOfEmptyPersons; i++)
                {
                    _importReservationsHelper.AddReiziger(null, klant, accommodationId);
                }
            }
        }

        /// <summary>
        /// Turns room codes into accommodation ids, using a field that depends on the channel type.
        /// ChannelType.Cubilis uses ChannelAccommodatieIdentifier in its channel settings, Tor uses
        /// TorCode, and any other type uses CubilisId. The last two also require OnlineBeschikbaar.
        /// Deleted accommodations are excluded.
        /// </summary>
        private List<Accommodatie> GetAllMatchingAccommodaties(ChannelReservation reservation)
        {
            List<int> accIds;
            IEnumerable<string> roomCodes = reservation.Rooms.Select(x => x.RoomCode);
            if (reservation.ChannelType == ChannelType.Cubilis)
            {
                accIds = _unitOfWork.AccommodatieChannelSetting.AsNoTracking()
                    .Where(x => x.ChannelType == (int) reservation.ChannelType && roomCodes.Contains(x.ChannelAccommodatieIdentifier) && x.Accommodatie.IsDeleted == null)
                    .Select(x => x.Accommodatie.ID).ToList();
            }
            else if (reservation.ChannelType == ChannelType.Tor)
            {
                accIds = _unitOfWork.Accommodatie.AsNoTracking().Where(x => x.OnlineBeschikbaar == true && roomCodes.Contains(x.TorCode) && x.IsDeleted == null)
                    .Select(x => x.ID).ToList();
            }
            else
            {
                accIds = _unitOfWork.Accommodatie.AsNoTracking().Where(x => x.OnlineBeschikbaar == true && roomCodes.Contains(x.CubilisId) && x.IsDeleted == null)
                    .Select(x => x.ID).ToList();
            }

            // Reloads the matches with their channel settings included, which GetRoomsToAdd and
            // GetBookableAccommodations read to compare codes.
            return _unitOfWork.Accommodatie
                .IncludeOptimized(x => x.AccommodatieChannelSettings)
                .Where(x => accIds.Contains(x.ID)).ToList();
        }

        /// <summary>
        /// Pairs existing accommodation lines with channel rooms, keyed by accommodation id.
        /// Unpaired accommodation lines and Korting lines are removed unless listed as linked
        /// accommodations. Each paired line gets the room's price, rate plan, cost period,
        /// travellers and services. The rooms left unpaired are returned for new placement.
        /// </summary>
        private IEnumerable<ChannelRoom> GetRoomsToAdd(List<Accommodatie> accommodations,
            ChannelReservation reservation, bool shouldAddGuestsPerRoom, Klant klant)
        {
            List<ChannelRoom> roomsToAdd = new List<ChannelRoom>();
            roomsToAdd.AddRange(reservation.Rooms);

            Dictionary<int, ChannelRoom> linkedAccommodationReservations = new Dictionary<int, ChannelRoom>();

            foreach (var reserveringRegel in _reserveringController.Reservering.ReserveringRegel)
            {
                for (int i = roomsToAdd.Count() - 1; i >= 0; i--)
                {
                    if (reserveringRegel.RegelSoort == RegelSoort.Accommodatie && reserveringRegel.Accommodatie != null)
                    {
                        // For Cubilis and GoogleHotelAds, a room matches when its code equals the
                        // first channel setting's identifier for that type. For other types it
                        // matches on CubilisId. For any type except Tor, a match on TorCode also
                        // counts.
                        if (accommodations.Any(a => a.ID == reserveringRegel.Accommodatie.Value && 
                            (((reservation.ChannelType == ChannelType.Cubilis || reservation.ChannelType == ChannelType.GoogleHotelAds) && roomsToAdd.ElementAt(i).RoomCode == a.AccommodatieChannelSettings.Where(x => x.ChannelType == (int)reservation.ChannelType).FirstOrDefault().ChannelAccommodatieIdentifier)
                            || (reservation.ChannelType != ChannelType.GoogleHotelAds && reservation.ChannelType != ChannelType.Cubilis 
                            && roomsToAdd.ElementAt(i).RoomCode == a.CubilisId) || (reservation.ChannelType != ChannelType.Tor && roomsToAdd.ElementAt(i).RoomCode == a.TorCode))))
                        {
                            // Each accommodation is linked to one room only, so a second room with
                            // the same code stays in the list and later gets its own line.
                            if (!linkedAccommodationReservations.ContainsKey(reserveringRegel.Accommodatie.Value))
                            {
                                linkedAccommodationReservations.Add(reserveringRegel.Accommodatie.Value, roomsToAdd.ElementAt(i));
                                // The matched room is dropped by rebuilding the list; because i
                                // counts down, lower indexes still point at the same rooms.
                                roomsToAdd = roomsToAdd.Where((x, index) => index != i).ToList();
                            }
                        }
                    }
                }
            }

            // First pass: removes unlinked accommodation lines and discount lines, skipping lines
            // whose accommodation appears in a matched accommodation's LinkedAccommodations.
            for (int i = _reserveringController.Reservering.ReserveringRegel.Count - 1; i >= 0; i--)
            {
                 // The bound is rechecked because removals shrink the list while the loop runs.
                 if (i < _reserveringController.Reservering.ReserveringRegel.Count 
                    && !IsLinkedAccommodation(accommodations, _reserveringController.Reservering.ReserveringRegel[i].Accommodatie))
                { 
                    if (_reserveringController.Reservering.ReserveringRegel[i].RegelSoort == RegelSoort.Accommodatie && !linkedAccommodationReservations.Any(l => l.Key == _reserveringController.Reservering.ReserveringRegel[i].Accommodatie))
                    {
                        try
                        {
                            // Calculation is enabled only for this removal and switched off again
                            // in finally, even if the removal throws. The line's Lock is cleared
                            // first.
                            _reserveringController.DisableBereken = false;
                            _reserveringController.Reservering.ReserveringRegel[i].Lock = false;
                            _reserveringController.RemoveReserveringRegel(i);
                            // Resetting i to Count makes the next pass start again from the last
                            // line, since a removal with calculation enabled may change the other
                            // lines.
                            i = _reserveringController.Reservering.ReserveringRegel.Count;
                        }
                        finally
                        {
                            _reserveringController.DisableBereken = true;
                        }
                    }
                    else if(_reserveringController.Reservering.ReserveringRegel[i].RegelSoort == RegelSoort.Korting)
                    {
                        _reserveringController.RemoveReserveringRegel(i);
                    }
                }
            }

            // Second pass: the same removals, plus updating every accommodation line that was
            // linked to a room.
            for (int i = _reserveringController.Reservering.ReserveringRegel.Count - 1; i >= 0; i--)
            {
                if (i < _reserveringController.Reservering.ReserveringRegel.Count
                    && !IsLinkedAccommodation(accommodations, _reserveringController.Reservering.ReserveringRegel[i].Accommodatie))
                {
                    if (_reserveringController.Reservering.ReserveringRegel[i].RegelSoort == RegelSoort.Accommodatie && !linkedAccommodationReservations.Any(l => l.Key == _reserveringController.Reservering.ReserveringRegel[i].Accommodatie))
                    {
                        try
                        {
                            _reserveringController.DisableBereken = false;
                            _reserveringController.Reservering.ReserveringRegel[i].Lock = false;
                            _reserveringController.RemoveReserveringRegel(i);
                            i = _reserveringController.Reservering.ReserveringRegel.Count;
                        }
                        finally
                        {
                            _reserveringController.DisableBereken = true;
                        }
                    }
                    else if (_reserveringController.Reservering.ReserveringRegel[i].RegelSoort == RegelSoort.Korting)
                    {
                        _reserveringController.RemoveReserveringRegel(i);
                    }
                    else if(_reserveringController.Reservering.ReserveringRegel[i].RegelSoort == RegelSoort.Accommodatie)
                    {
                        // An accommodation line reaching this branch is known to be linked, so the
                        // dictionary lookup finds an entry and Value is not null.
                        var linkedAccommodationReservationWithAccommodationId = linkedAccommodationReservations.Where(l => l.Key == _reserveringController.Reservering.ReserveringRegel[i].Accommodatie).FirstOrDefault();

                        // The row is unlocked and per-line calculation enabled while it is edited;
                        // calculation is switched off again at the end of the branch.
                        _reserveringController.DisableBerekenRegel = false;
                        _reserveringController.LockRow(i, false);
                        // The unit price is taken from the room's Total as sent by the channel.
                        _reserveringController.WijzigEenheidPrijs(i, linkedAccommodationReservationWithAccommodationId.Value.Total);

                        _importReservationsHelper.SetPriceCalculation(reservation, linkedAccommodationReservationWithAccommodationId.Value, i);
                        int? accommodationId = _reserveringController.Reservering.ReserveringRegel.ElementAt(i).Accommodatie;
                        int ratePlanId = _importReservationsHelper.GetRatePlanId(reservation, linkedAccommodationReservationWithAccommodationId.Value, accommodationId);

                        // A rate plan id of 0 means none was found, and the line keeps its current
                        // rate plan.
                        if (ratePlanId != 0)
                        {
                            _reserveringController.WijzigRateplan(i, ratePlanId);
                        }

                        // An explicit cost period is set when the room's dates differ from the
                        // reservation's, or always for Cubilis; otherwise both bounds are cleared.
                        if (linkedAccommodationReservationWithAccommodationId.Value.Start.Date != reservation.Start.Value.Date || linkedAccommodationReservationWithAccommodationId.Value.End.Date != reservation.End.Value.Date || reservation.ChannelType == ChannelType.Cubilis)
                        {
                            // A room time of 00:00 takes the reservation's time of day. A room
                            // starting at midnight with arrival at 15:00 starts at 15:00 on the
                            // room's own day, and End works the same way with departure.
                            if (linkedAccommodationReservationWithAccommodationId.Value.Start.Hour == 0 && linkedAccommodationReservationWithAccommodationId.Value.Start.Minute == 0)
                            {
                                linkedAccommodationReservationWithAccommodationId.Value.Start = linkedAccommodationReservationWithAccommodationId.Value.Start.AddHours(_reserveringController.Reservering.Aankomstdatum.Hour);
                                linkedAccommodationReservationWithAccommodationId.Value.Start = linkedAccommodationReservationWithAccommodationId.Value.Start.AddMinutes(_reserveringController.Reservering.Aankomstdatum.Minute);
                            }
                            if (linkedAccommodationReservationWithAccommodationId.Value.End.Hour == 0 && linkedAccommodationReservationWithAccommodationId.Value.End.Minute == 0)
                            {
                                linkedAccommodationReservationWithAccommodationId.Value.End = linkedAccommodationReservationWithAccommodationId.Value.End.AddHours(_reserveringController.Reservering.Vertrekdatum.Hour);
                                linkedAccommodationReservationWithAccommodationId.Value.End = linkedAccommodationReservationWithAccommodationId.Value.End.AddMinutes(_reserveringController.Reservering.Vertrekdatum.Minute);
                            }
                            _reserveringController.WijzigKostenVanaf(i, linkedAccommodationReservationWithAccommodationId.Value.Start);
                            _reserveringController.WijzigKostenTotEnMet(i, linkedAccommodationReservationWithAccommodationId.Value.End);
                        }
                        else
                        {
                            _reserveringController.WijzigKostenVanaf(i, null);
                            _reserveringController.WijzigKostenTotEnMet(i, null);
                        }

                        AddReizigersForRoom(reservation, klant, linkedAccommodationReservationWithAccommodationId.Value, accommodationId,
                        shouldAddGuestsPerRoom);

                        // Services sent for this room are tied to the line's accommodation.
                        foreach (ChannelService service in linkedAccommodationReservationWithAccommodationId.Value.Services)
                        {
                            _importReservationsHelper.AddServiceRegel(accommodationId, service);
                        }

                        _reserveringController.DisableBerekenRegel = true;
                    }
                }
            }

            return roomsToAdd;
        }

        /// <summary>
        /// Returns true when the id appears in any matched accommodation's comma-separated
        /// LinkedAccommodations, compared as text. For example, "12,15" with id 15 gives true. A
        /// null id is never linked.
        /// </summary>
        private bool IsLinkedAccommodation(List<Accommodatie> accommodations, int? accommodationId)
        {
            if (!accommodationId.HasValue)
            {
                return false;
            }
            IEnumerable<string> linkedAccIds = accommodations.SelectMany(x => x.LinkedAccommodations.Split(',').DefaultIfEmpty("")).Distinct();

            return linkedAccIds.Contains(accommodationId.ToString());
        }

        /// <summary>
        /// An accommodation is bookable when none of its booked periods overlaps the stay by date.
        /// Booked 5th to 8th and a new stay of 8th to 10th gives 8 &lt; 8 false, so same-day
        /// turnover counts as free.
        /// </summary>
        private async Task<List<Accommodatie>> GetBookableAccommodations(Reservering existingReservation, List<Accommodatie> accommodations, ChannelReservation reservation, DateTime aankomst, DateTime vertrek)
        {
            List<Accommodatie> bookableAccommodations = new List<Accommodatie>();

            IEnumerable<string> roomCodes = reservation.Rooms.Select(x => x.RoomCode);
            List<int> accIds = accommodations.Select(x => x.ID).ToList();

            foreach (Accommodatie acc in accommodations)
            {
                List<BookedPeriod> bookedPeriods = await _bookingperiodController.GetBookedPeriods(acc.ID, aankomst, vertrek, false, false, false, false, false);

                if (!bookedPeriods.Any(p => aankomst.Date < p.Departure.Date && p.Arrival.Date < vertrek.Date))
                {
                    bookableAccommodations.Add(acc);
                }
            }

            // For each room code with no bookable accommodation carrying it, every matching
            // accommodation reported as non-blocked for the dates is appended to the list.
            if (reservation.ChannelType == ChannelType.Cubilis || reservation.ChannelType == ChannelType.GoogleHotelAds)
            {
                foreach (var roomcode in roomCodes)
                {
                    if (!bookableAccommodations.Where(b => b.AccommodatieChannelSettings.Any(s => s.ChannelAccommodatieIdentifier == roomcode && s.ChannelType == (int)reservation.ChannelType)).Any())
                    {
                        List<int> nonBlockedAccommodationIds = _provideFreeAccommodation.GetAllNonBlocked(accIds, aankomst, vertrek);
                        bookableAccommodations.AddRange(accommodations.Where(a => nonBlockedAccommodationIds.Contains(a.ID)));
                    }
                }
            }
            else if (reservation.ChannelType == ChannelType.Tor)
            {
                foreach (var roomcode in roomCodes)
                {
                    if (!bookableAccommodations.Where(b => b.TorCode == roomcode).Any())
                    {
                        List<int> nonBlockedAccommodationIds = _provideFreeAccommodation.GetAllNonBlocked(accIds, aankomst, vertrek);
                        bookableAccommodations.AddRange(accommodations.Where(a => nonBlockedAccommodationIds.Contains(a.ID)));
                    }
                }
            }
            else
            {
                foreach (var roomcode in roomCodes)
                {
                    if (!bookableAccommodations.Where(b => b.CubilisId == roomcode).Any())
                    {
                        List<int> nonBlockedAccommodationIds = _provideFreeAccommodation.GetAllNonBlocked(accIds, aankomst, vertrek);
                        bookableAccommodations.AddRange(accommodations.Where(a => nonBlockedAccommodationIds.Contains(a.ID)));
                    }
                }
            }

            return bookableAccommodations;
        }

        /// <summary>
        /// Loads the reservation's customer by KlantID, lets the helper fill it from the channel
        /// data and marks it for update; nothing is saved until Handle commits.
        /// </summary>
        private Klant UpdateCustomer(Reservering existingReservation, ChannelReservation reservation)
        {
            Klant klant = _unitOfWork.Klant.FindById(existingReservation.KlantID);
            _importReservationsHelper.FillKlantData(reservation, klant);
            _unitOfWork.Klant.Update(klant);

            return klant;
        }

        /// <summary>
        /// When the channel sent no id, one is built from HotelCode and the CreationDate ticks, so
        /// the cache key and mail text still have a number.
        /// </summary>
        private void SendImportNotPlacedMail(Reservering existingReservation, ChannelReservation reservation,
            InstellingBase instelling)
        {
            if (reservation.Id == null)
            {
                reservation.Id = reservation.HotelCode + $"{reservation.CreationDate.Ticks}";
            }

            // Both failure mails use the same cache key, so whichever fires first suppresses the
            // other for 25 hours for that channel and reservation id.
            string alreadyWarned = _cacheClient.Get<string>(GetCacheKey(reservation));
            if (string.IsNullOrWhiteSpace(alreadyWarned))
            {
                _cacheClient.Add<string>(GetCacheKey(reservation), reservation.Id, DateTime.Now.AddHours(25));
                string mailBody = $"Beste Garrofen gebruiker,{Environment.NewLine}{Environment.NewLine}" +
                                  $"Een wijziging van een reservering met reserveringsnummer {reservation.Id} bij {reservation.ChannelType.GetDescription()} voor {instelling.Naam} kon niet geplaatst worden.{Environment.NewLine}" +
                                  $"Probeer ruimte vrij te maken in het planbord zodat de reservering alsnog geplaatst kan worden.{Environment.NewLine}";
                mailBody = AddExtraInformationToMailBody(mailBody, existingReservation, reservation);

                _emailController.SendMail(_emailAddress,
                    $"Fout bij wijzigen reservering van {reservation.ChannelType.GetDescription()}", mailBody, string.Empty,
                    "info@garrofen.example", "Garrofen", false);
            }
        }

        private void SendImportFailedMail(Reservering existingReservation, ChannelReservation reservation)
        {
            if (reservation.Id == null)
            {
                reservation.Id = reservation.HotelCode + $"{reservation.CreationDate.Ticks}";
            }

            string alreadyWarned = _cacheClient.Get<string>(GetCacheKey(reservation));
            if (string.IsNullOrWhiteSpace(alreadyWarned))
            {
                _cacheClient.Add<string>(GetCacheKey(reservation), reservation.Id, DateTime.Now.AddHours(25));
                string mailBody = $"Beste Garrofen gebruiker,{Environment.NewLine}{Environment.NewLine}" +
                                  $"Een wijziging van een reservering met reserveringsnummer {reservation.Id} bij {reservation.ChannelType.GetDescription()} kon niet automatisch doorgevoerd worden.{Environment.NewLine}";
                mailBody = AddExtraInformationToMailBody(mailBody, existingReservation, reservation);

                _emailController.SendMail(_emailAddress,
                    $"Fout bij wijzigen reservering van {reservation.ChannelType.GetDescription()}", mailBody, string.Empty,
                    "info@garrofen.example", "Garrofen", false);
            }
        }

        /// <summary>
        /// Unlike the failure mails this one is not deduplicated, so every held-back modification
        /// sends a mail.
        /// </summary>
        private void SendImportPreventedBecauseGuestHasArrivedMail(Reservering existingReservation,
            ChannelReservation reservation, InstellingBase instelling)
        {
            string mailBody = $"Beste Garrofen gebruiker,{Environment.NewLine}{Environment.NewLine}" +
                              $"Er is een wijziging ontvangen van een reservering met reserveringsnummer {reservation.Id} bij {reservation.ChannelType.GetDescription()} voor {instelling.Naam}.{Environment.NewLine}" +
                              $"Deze is niet automatisch doorgevoerd omdat de gast al gearriveerd is (of vandaag aankomt). Het automatisch doorvoeren van de wijziging zou er voor kunnen zorgen dat wijzigingen, gemaakt na het inchecken, verloren gaan.{Environment.NewLine}";
            mailBody = AddExtraInformationToMailBody(mailBody, existingReservation, reservation);

            _emailController.SendMail(_emailAddress,
                $"Fout bij wijzigen reservering van {reservation.ChannelType.GetDescription()}", mailBody, string.Empty,
                "info@garrofen.example", "Garrofen", false);
        }

        /// <summary>
        /// Number, dates and person count come from the passed reservation, while contact person
        /// and accommodation names come from the controller's current state. In the failure mails
        /// that state already includes the channel edits.
        /// </summary>
        private string AddExtraInformationToMailBody(string mailBody, Reservering existingReservation,
            ChannelReservation reservation)
        {
            mailBody += $"U kunt de reservering aan de hand van het nummer opzoeken bij {reservation.ChannelType.GetDescription()} en handmatig in Garrofen doorvoeren.{Environment.NewLine}{Environment.NewLine}" +
                        $"Extra informatie over de (ongewijzigde) reservering :{Environment.NewLine}" +
                        $"Reserveringsnummer {reservation.ChannelType.GetDescription()}: {reservation.Id}{Environment.NewLine}" +
                        $"Reserveringsnummer Garrofen: {existingReservation.Reserveringnummer}{Environment.NewLine}" +
                        $"Naam: {_reserveringController.Reservering.Contactpersoon}{Environment.NewLine}" +
                        $"Aankomst: {existingReservation.Aankomstdatum.ToString("dd-MM-yyyy")}{Environment.NewLine}" +
                        $"Vertrek: {existingReservation.Vertrekdatum.ToString("dd-MM-yyyy")}{Environment.NewLine}" +
                        $"Aantal personen: {existingReservation.AantalPersonen}{Environment.NewLine}" +
                        $"Accommodatie(s): {string.Join(", ", _reserveringController.GetAccommodatiesInReservering().Select(x => x.Naam))}{Environment.NewLine}{Environment.NewLine}" +
                        $"Met vriendelijke groet,{Environment.NewLine}Garrofen";
            return mailBody;
        }

        /// <summary>
        /// The key combines the enum member name and the channel id; ChannelType.Tor with id "123"
        /// gives "ImportModifiedReservation_Tor_123".
        /// </summary>
        private string GetCacheKey(ChannelReservation reservation)
        {
            return "ImportModifiedReservation_" + reservation.ChannelType.ToString() + "_" + reservation.Id;
        }

        /// <summary>
        /// Adds one locked ExtraKosten line with quantity and term 1 and the fee as unit price; a
        /// fee of 25.00 gives one line of 1 × 25.00.
        /// </summary>
        public void AddCancellationFee(decimal cancellationFee)
        {
            int amount = 1;
            _logger.Info("Adding cancellation fee of " + cancellationFee.ToString());
            int regelIndex = _reserveringController.AddReserveringRegel(RegelSoort.ExtraKosten);
            try
            {
                // If a matching cost record is found, its code and description are used. If none
                // is found, or the lookup or code change throws, only the plain description is
                // set.
                ExtraKosten extrakosten =
                    _costController.GetByCodeOrDescription("Cancellation fee", null);
                if (extrakosten != null)
                {
                    _reserveringController.WijzigCode(regelIndex, extrakosten);
                    _reserveringController.WijzigOmschrijving(regelIndex, extrakosten.Omschrijving);
                }
                else
                {
                    _reserveringController.WijzigOmschrijving(regelIndex, "Cancellation fee");
                }
            }
            catch
            {
                _reserveringController.WijzigOmschrijving(regelIndex, "Cancellation fee");
            }

            _reserveringController.WijzigAantal(regelIndex, amount);
            _reserveringController.WijzigTermijn(regelIndex, amount);
            _reserveringController.WijzigEenheidPrijs(regelIndex, cancellationFee);

            _reserveringController.LockRow(regelIndex, true);
        }
    }
}
