/*
 * Turns each BuildReservationRequest into a reservation by driving one reservation controller held
 * in a field. Each action either creates or reads a reservation, or loads the caller's reservation
 * into the controller with SetReservering or AttachAndSet and applies one change. The result is
 * the controller's current Reservering converted back with ToReservation. Only Update and
 * CreateCredit call the controller's Update with UpdateCheckAction.Save, and only these two post
 * system messages through the message service, each message committed on its own. Update also
 * writes an audit record and reports most failures on the returned reservation instead of
 * throwing.
 */
using System;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Interfaces.Requests.Reservations;
using Garrofen.Business.Messaging.Services;
using Garrofen.Data.Helpers;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.OTA.Classes.Definitions;
using Garrofen.ReserveringsProgramma.Controllers;
using ServiceStack.Logging;
using ReserveringStatus = Garrofen.Data.Models.ReserveringStatus;

namespace Garrofen.Business.Handlers.Reservation
{
    /// <summary>
    /// Handle returns null for the Delete action, throws for an action without a case, and
    /// otherwise returns the converted reservation.
    /// </summary>
    public class BuildReservationHandler : IHandleAsync<BuildReservationRequest, Garrofen.OTA.Classes.Definitions.Reservation>
    {
        /// <summary>
        /// Every action reads and writes the reservation through this controller's Reservering
        /// property, so each case first creates, reads or sets one before changing it.
        /// </summary>
        private readonly IReserveringBeheerController _controller;
        private readonly IAuditHelper _auditHelper;
        /// <summary>
        /// Committed once after each system message is added, not once per request.
        /// </summary>
        private readonly ICommitUnitOfWork _committer;
        /// <summary>
        /// Used only by AddSystemMessage, to attach system messages to the reservation's thread.
        /// </summary>
        private readonly IGarrofenMessageService _garrofenMessageService;
        private readonly ILog _log;

        public BuildReservationHandler(IReserveringBeheerController reserveringBeheerController
            , IGarrofenMessageService garrofenMessageService
            , ICommitUnitOfWork committer
            , IAuditHelper auditHelper)
        {
            _controller = reserveringBeheerController;

            // Zet dit altijd op true,
            //dan blijft het centraal en wordt het niet teveel losgebladerd.
            _controller.CanChangeDownloadStatus = true;
            _garrofenMessageService = garrofenMessageService;
            // Both flags are set here for every instance; the New action later clears
            // DisableNotify, so it stays false for any further request this instance handles.
            _controller.DisableNotify = true;
            _auditHelper = auditHelper;
            _committer = committer;
            // The logger is named after the runtime type, so a subclass logs under its own name.
            _log = LogManager.GetLogger(GetType());
        }

        public async Task<Garrofen.OTA.Classes.Definitions.Reservation> Handle(BuildReservationRequest message)
        {
            // The payload is passed as the second logging argument next to the action name.
            _log.Info($"Executed BuildReservationHandler with action {message.Action}", message.Payload);

            // Every case returns from inside the switch, so no case falls through; an action
            // without a case reaches default and throws.
            switch (message.Action)
            {
                case BuildReservationAction.New:
                    _controller.Create();

                    // DisableNotify and DisableBereken are held on while accommodations, dates,
                    // adults and guest are applied one by one, then cleared, so that Herberekenen
                    // is called once, explicitly, over the finished reservation.
                    _controller.DisableNotify = true;
                    _controller.DisableBereken = true;

                    // For New, a null AccommodationIds is allowed and simply adds no accommodation
                    // rows; the other accommodation actions enumerate the list without this check.
                    if (message.Payload.AccommodationIds != null)
                    {
                        foreach (int accommodationId in message.Payload.AccommodationIds)
                        {
                            _controller.AddAccommodatie(accommodationId, true);
                        }
                    }

                    // Arrival and Departure are read with .Value, so a New payload must carry both
                    // or a nullable access exception is thrown before any date is set.
                    _controller.WijzigAankomstDatum(message.Payload.Arrival.Value);
                    _controller.WijzigVertrekDatum(message.Payload.Departure.Value);
                    _controller.WijzigAantalVolwassen(message.Payload.Adults);
                    // The main guest is optional for New; without GuestId the reservation is built
                    // with no guest change.
                    if (message.Payload.GuestId != null) _controller.WijzigKlant(message.Payload.GuestId.Value, true);

                    // The payload's SourceReservationId is copied straight onto BronReserveringID
                    // with no check.
                    _controller.Reservering.BronReserveringID = message.Payload.SourceReservationId;

                    _controller.DisableNotify = false;
                    _controller.DisableBereken = false;

                    _controller.Herberekenen();

                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.NewAdditionalOrder:
                    // NewAdditionalOrder and CreateUsingOrderRegelId make the same call with the
                    // payload's ReservationId, so the two actions give the same result.
                    _controller.CreateOrderReservering(message.Payload.ReservationId.Value);
                    return _controller.Reservering.ToReservation();
                case BuildReservationAction.CreateUsingOrderRegelId:
                    _controller.CreateOrderReservering(message.Payload.ReservationId.Value);
                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.ReadById:
                    // UpdateReizigers runs after the read so the traveller data is refreshed
                    // before conversion.
                    _controller.Read(message.Payload.ReservationId.Value);
                    _controller.UpdateReizigers();
                    return _controller.Reservering.ToReservation();
                case BuildReservationAction.ReadByNumber:
                    // ReservationNumber is a string parsed with Int32.Parse, so a non-numeric
                    // number throws a FormatException. The status returned by ReadByNumber is
                    // stored as an int in OriginalStatus, which a later Update request compares
                    // with 7 and 5.
                    ReserveringStatus originalStatus = _controller.ReadByNumber(Int32.Parse(message.Payload.ReservationNumber));
                    _controller.UpdateReizigers();
                    Garrofen.OTA.Classes.Definitions.Reservation result = _controller.Reservering.ToReservation();
                    result.OriginalStatus = (int)originalStatus;
                    return result;
                case BuildReservationAction.ChangeArrival:
                    // The change actions share one pattern: convert the caller's reservation, hand
                    // it to the controller, apply one change, convert back. None of them calls the
                    // controller's Update.
                    _controller.SetReservering(message.Reservation.ToReservering());

                    // The MetTijd variant is used here, whereas New sets the arrival with
                    // WijzigAankomstDatum.
                    _controller.WijzigAankomstDatumMetTijd(message.Payload.Arrival.Value);
                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.ChangeDeparture:
                    _controller.SetReservering(message.Reservation.ToReservering());

                    _controller.WijzigVertrekDatumMetTijd(message.Payload.Departure.Value);
                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.ChangeAdults:
                    _controller.SetReservering(message.Reservation.ToReservering());

                    _controller.WijzigAantalVolwassen(message.Payload.Adults);
                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.ChangeChildren:
                    _controller.SetReservering(message.Reservation.ToReservering());

                    _controller.WijzigAantalKind(message.Payload.Children);
                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.ChangeYouths:
                    _controller.SetReservering(message.Reservation.ToReservering());

                    _controller.WijzigAantalJongeren(message.Payload.Youths);
                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.ChangeBabies:
                    _controller.SetReservering(message.Reservation.ToReservering());

                    _controller.WijzigAantalBaby(message.Payload.Babies);
                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.ChangeSeniors:
                    _controller.SetReservering(message.Reservation.ToReservering());

                    _controller.WijzigAantalSenior(message.Payload.Seniors);
                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.ChangePets:
                    _controller.SetReservering(message.Reservation.ToReservering());

                    _controller.WijzigAantalHuisdier(message.Payload.Pets);
                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.ChangeRowAmount:
                    _controller.SetReservering(message.Reservation.ToReservering());

                    // Rows are passed by position: FindIndex maps the payload's RowNumber to the
                    // index of the row with that Regelnummer. For rows numbered 1, 3 and 4,
                    // RowNumber 3 gives index 1.
                    _controller.WijzigAantal(_controller.Reservering.ReserveringRegel.FindIndex(x => x.Regelnummer == message.Payload.RowNumber),
                        message.Payload.Amount);
                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.ChangeRowUnitPrice:
                    _controller.SetReservering(message.Reservation.ToReservering());

                    _controller.WijzigEenheidPrijs(_controller.Reservering.ReserveringRegel.FindIndex(x => x.Regelnummer == message.Payload.RowNumber),
                        message.Payload.UnitPrice);
                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.ChangeRowDiscount:
                    _controller.SetReservering(message.Reservation.ToReservering());

                    _controller.WijzigKorting(_controller.Reservering.ReserveringRegel.FindIndex(x => x.Regelnummer == message.Payload.RowNumber),
                        message.Payload.Percentage);
                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.ChangeRowDates:
                    _controller.SetReservering(message.Reservation.ToReservering());

                    // The start and end dates are set by two calls, each doing its own index
                    // lookup by RowNumber.
                    _controller.WijzigKostenVanaf(_controller.Reservering.ReserveringRegel.FindIndex(x => x.Regelnummer == message.Payload.RowNumber),
                        message.Payload.Arrival);
                    _controller.WijzigKostenTotEnMet(_controller.Reservering.ReserveringRegel.FindIndex(x => x.Regelnummer == message.Payload.RowNumber),
                        message.Payload.Departure);
                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.ChangeMainGuest:
                    _controller.SetReservering(message.Reservation.ToReservering());

                    _controller.WijzigKlant(message.Payload.GuestId.Value, true);
                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.ChangeInvoiceGuest:
                    _controller.SetReservering(message.Reservation.ToReservering());

                    _controller.WijzigFactuurKlant(message.Payload.GuestId.Value);
                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.ChangeLanguage:
                    _controller.SetReservering(message.Reservation.ToReservering());

                    _controller.WijzigTaal(message.Payload.Id.Value);
                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.UpdateGuestList:
                    _controller.SetReservering(message.Reservation.ToReservering());
                    // SetReizigers receives a new list built with ToList from the reservation's
                    // own travellers.
                    _controller.SetReizigers(_controller.Reservering.ReserveringReiziger.ToList());

                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.AddArrangement:
                    _controller.SetReservering(message.Reservation.ToReservering());

                    // The arrangement is linked only to the first entry of AccommodationIds; an
                    // empty list makes First throw.
                    _controller.AddArrangment(new ArrangementAccommodatie()
                    {
                        Arrangement = message.Payload.Id.Value,
                        Accommodatie = message.Payload.AccommodationIds.First()
                    });
                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.RemoveArrangement:
                    _controller.SetReservering(message.Reservation.ToReservering());

                    // Unlike the add, the removal also passes the row with the matching
                    // Regelnummer, found with List.Find, which gives null when no row matches.
                    _controller.RemoveArrangment(new ArrangementAccommodatie()
                    {
                        Arrangement = message.Payload.Id.Value,
                        Accommodatie = message.Payload.AccommodationIds.First(),
                        ReserveringRegel = _controller.Reservering.ReserveringRegel.Find(x => x.Regelnummer == message.Payload.RowNumber)
                    });

                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.AddAccommodations:
                    _controller.SetReservering(message.Reservation.ToReservering());

                    // Each accommodation gets the payload's Arrival and Departure as its cost date
                    // range and asks for the travellers to be updated, unlike New, which passes
                    // only the id and true.
                    foreach (int accommodationId in message.Payload.AccommodationIds)
                    {
                        _controller.AddAccommodatie(
                            accommodationId,
                            true,
                            kostenVanaf: message.Payload.Arrival,
                            kostenTotEnMet: message.Payload.Departure,
                            shouldUpdateReizigers: true);
                    }

                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.ChangeAccommodation:
                    _controller.SetReservering(message.Reservation.ToReservering());

                    _controller.WijzigAccommodatie(_controller.Reservering.ReserveringRegel.FindIndex(x => x.Regelnummer == message.Payload.RowNumber),
                        message.Payload.AccommodationId);

                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.DeleteAccommodations:
                    _controller.SetReservering(message.Reservation.ToReservering());

                    foreach (int accommodationId in message.Payload.AccommodationIds)
                    {
                        _controller.RemoveAccommodatie(accommodationId, true);
                    }

                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.AddExtraCost:
                    _controller.SetReservering(message.Reservation.ToReservering());

                    // The value returned by AddReserveringRegel is passed to WijzigCode where
                    // ChangeExtraCost passes a row index.
                    int lineNr = _controller.AddReserveringRegel(RegelSoort.Kosten);
                    _controller.WijzigCode(lineNr, message.Payload.ExtraCostId);

                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.ChangeExtraCost:
                    _controller.SetReservering(message.Reservation.ToReservering());

                    _controller.WijzigCode(_controller.Reservering.ReserveringRegel.FindIndex(x => x.Regelnummer == message.Payload.RowNumber),
                        message.Payload.ExtraCostId);

                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.DeleteExtraCost:
                    _controller.SetReservering(message.Reservation.ToReservering());

                    _controller.RemoveReserveringRegel(_controller.Reservering.ReserveringRegel.FindIndex(x => x.Regelnummer == message.Payload.RowNumber));

                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.DeleteInformationalLine:
                    _controller.SetReservering(message.Reservation.ToReservering());

                    // Informational lines are kept in a separate list, so the index is looked up
                    // in InformationalReservationLines rather than in ReserveringRegel.
                    _controller.RemoveInformationalLine(_controller.Reservering.InformationalReservationLines.FindIndex(x =>
                        x.Regelnummer == message.Payload.RowNumber));

                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.ChangeRateplan:
                    _controller.SetReservering(message.Reservation.ToReservering());

                    // WijzigRateplan takes a Regelnummer, not an index. When the matching row has
                    // a Parent, the parent's rate plan is changed first and then the row's own.
                    ReserveringRegel reserveringRegel = _controller.Reservering.ReserveringRegel
                        .Where(x => x.Regelnummer == message.Payload.RowNumber)
                        .FirstOrDefault();

                    if (reserveringRegel.Parent != null)
                    {
                        _controller.WijzigRateplan(reserveringRegel.Parent.Regelnummer, message.Payload.Id);
                    }
                    _controller.WijzigRateplan(reserveringRegel.Regelnummer, message.Payload.Id);

                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.ChangeActions:
                    _controller.SetReservering(message.Reservation.ToReservering());

                    // The action ids are copied into a list before being passed.
                    _controller.WijzigActies(_controller.Reservering.ReserveringRegel.FindIndex(x => x.Regelnummer == message.Payload.RowNumber),
                        message.Payload.ActionIds.ToList());

                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.ChangeTouroperator:
                    _controller.SetReservering(message.Reservation.ToReservering());

                    _controller.WijzigTouroperator(message.Payload.Id);

                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.ChangeTouroperatorProvisionAmount:
                    _controller.SetReservering(message.Reservation.ToReservering());

                    _controller.WijzigTouroperatorProvisieBedrag(message.Payload.Amount);

                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.ChangeTouroperatorProvisionPercentage:
                    _controller.SetReservering(message.Reservation.ToReservering());

                    _controller.WijzigTouroperatorProvisiePercentage(message.Payload.Percentage);

                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.AddPayment:
                    _controller.SetReservering(message.Reservation.ToReservering());

                    // AddBetaling returns the index of the new payment, which WijzigBetaling then
                    // fills; ChangePayment uses the caller's Index the same way.
                    int paymentIndex = _controller.AddBetaling();
                    _controller.WijzigBetaling(paymentIndex,
                        message.Payload.Date,
                        message.Payload.PaymentMethodId,
                        message.Payload.JournaalPostId,
                        message.Payload.Amount,
                        message.Payload.Description);

                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.ChangePayment:
                    _controller.SetReservering(message.Reservation.ToReservering());

                    _controller.WijzigBetaling(message.Payload.Index.Value,
                        message.Payload.Date,
                        message.Payload.PaymentMethodId,
                        message.Payload.JournaalPostId,
                        message.Payload.Amount,
                        message.Payload.Description);

                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.DeletePayment:
                    _controller.SetReservering(message.Reservation.ToReservering());

                    // Single requires exactly one payment with the payload's Id and throws when
                    // there are none or several; IndexOf then gives its position for
                    // RemoveBetaling.
                    var betaling = _controller.Reservering.Betaling.Where(b => b.ID == message.Payload.Id).Single();
                    _controller.RemoveBetaling(_controller.Reservering.Betaling.IndexOf(betaling));
                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.Unblock:
                    // Unblock, Block and Update load the reservation with AttachAndSet instead of
                    // SetReservering. Only Unblock also refreshes the travellers afterwards.
                    _controller.AttachAndSet(message.Reservation.ToReservering());

                    _controller.WijzigBlokkering(false);
                    _controller.UpdateReizigers();

                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.Block:
                    _controller.AttachAndSet(message.Reservation.ToReservering());

                    _controller.WijzigBlokkering(true);

                    return _controller.Reservering.ToReservation();

                case BuildReservationAction.Update:
                    _controller.AttachAndSet(message.Reservation.ToReservering());

                    // The handler added here sets e.Cancel to true whenever
                    // ReserveringIsAlGewijzigd is raised during the save.
                    _controller.ReserveringIsAlGewijzigd += (s, e) => { e.Cancel = true; };
                    Data.Models.Reservering reservation = _controller.Reservering;
                    string error = string.Empty;
                    try
                    {
                        // Both values are taken before saving: an ID of 0 marks a reservation or
                        // payment not yet stored, and only the payments found here get a message
                        // after the save.
                        bool isNewReservation = reservation.ID == 0;
                        var nieweBetalingen = reservation.Betaling.Where(x => x.ID == 0).ToList();

                        // With status 9 and at least one payment, an invoice is made before the
                        // save.
                        if (reservation.Status == 9 && reservation.Betaling?.Count > 0)
                        {
                            _controller.MaakFactuur(DateTime.UtcNow);
                        }

                        // A new reservation with status 9 is saved first, then invoiced, and then
                        // saved again below. A new status-9 reservation with one payment therefore
                        // runs MaakFactuur, Update, MaakFactuur and Update.
                        if (reservation.Status == 9 && reservation.ID == 0)
                        {
                            _controller.Update(UpdateCheckAction.Save, true, true);
                            _controller.MaakFactuur(DateTime.UtcNow);
                        }

                        // This save runs for every Update, whatever the status.
                        _controller.Update(UpdateCheckAction.Save, true, true);

                        // The controller's Reservering is read again after saving, so the messages
                        // and audit use the saved reservation's ID.
                        reservation = _controller.Reservering;

                        await AddPaymentSystemMessages(message, nieweBetalingen, reservation);

                        // A status message is posted for a new reservation or when the caller's
                        // OriginalStatus was 7 or 5, using the status after saving.
                        if (isNewReservation
                            || message.Reservation.OriginalStatus == 7
                            || message.Reservation.OriginalStatus == 5)
                            await AddSatusChangedSystemMessage(message, (ReserveringStatus)reservation.Status, reservation);

                        // The audit record has an empty old value and the saved reservation as
                        // JSON.
                        _auditHelper.AddAuditRecord(CrudAction.Update,
                            BusinessType.Reserveringen,
                            string.Empty,
                            reservation.ToJsonString(),
                            reservation.ID,
                            $"Reservation updated in Garrofen Web",
                            DateTime.UtcNow,
                            TimeZoneInfo.Utc,
                            message.UserId);
                    }
                    catch (ReserveringNummerException)
                    {
                        // These four exception types, the last one from Entity Framework, reach
                        // the caller unchanged, and throw; keeps their original stack trace.
                        throw;
                    }
                    catch (KlantNotSetException)
                    {
                        throw;
                    }
                    catch (ReserveringDatumRangeException)
                    {
                        throw;
                    }
                    catch (System.Data.Entity.Infrastructure.DbUpdateException)
                    {
                        throw;
                    }
                    catch (Exception unhandledError)
                    {
                        // Any other failure is logged and its message kept, and execution goes on
                        // to build the result from whatever the controller now holds.
                        error = unhandledError.Message;
                        _log.Error(unhandledError.Message, unhandledError);
                    }

                    Garrofen.OTA.Classes.Definitions.Reservation resultReservation = _controller.Reservering.ToReservation();
                    // Only a message that is not empty or whitespace sets ErrorsOccurred, so the
                    // caller learns of the failure from the returned reservation.
                    if (!string.IsNullOrWhiteSpace(error))
                    {
                        resultReservation.ErrorsOccurred = true;
                        resultReservation.ErrorMessage = error;
                    }

                    return resultReservation;

                case BuildReservationAction.Delete:
                    _controller.SetReservering(message.Reservation.ToReservering());

                    // Delete awaits the controller's deletion and returns null instead of a
                    // reservation.
                    await _controller.DeleteAsync();
                    return null;

                case BuildReservationAction.CreateCredit:
                    // CreateCredit reads the reservation by the Id of message.Reservation rather
                    // than by the payload's ReservationId.
                    _controller.Read(message.Reservation.Id);

                    _controller.MaakCreditering(DateTime.UtcNow);
                    _controller.Update(UpdateCheckAction.Save, true, true);

                    // The status message always names Geannuleerd, whatever Status the credited
                    // reservation holds.
                    await AddSatusChangedSystemMessage(message, ReserveringStatus.Geannuleerd, _controller.Reservering);
                    return _controller.Reservering.ToReservation();

                default:
                    // The exception text is the action's name followed by "is not implemented".
                    throw new InvalidOperationException(string.Format("{0} is not implemented", message.Action));
            }
        }

        private async Task AddSatusChangedSystemMessage(BuildReservationRequest request, ReserveringStatus status, Data.Models.Reservering reservation)
        {
            // The text holds the enum name, giving for example
            // "[UserChangedStatusTo][Geannuleerd]".
            string bericht = $"[UserChangedStatusTo][{status}]";
            await AddSystemMessage(request.UserId, reservation.ID, bericht);
        }

        private async Task AddPaymentSystemMessages(BuildReservationRequest request, System.Collections.Generic.IEnumerable<Data.Models.Betaling> betalingen, Data.Models.Reservering reservation)
        {
            // The messages are awaited one after another, so each is added and committed before
            // the next starts.
            foreach (var betaling in betalingen)
                await AddPaymentSystemMessage(request, betaling, reservation);
        }

        private async Task AddPaymentSystemMessage(BuildReservationRequest request, Data.Models.Betaling betaling, Data.Models.Reservering reservation)
        {
            // The amount uses the "c" currency format of the current culture, followed by " - "
            // and the payment's Referentie.
            string bericht = $"[UserAddedPayment]{betaling.Bedrag:c} - {betaling.Referentie}";
            await AddSystemMessage(request.UserId, reservation.ID, bericht);
        }

        private async Task AddSystemMessage(int userId, int reservationId, string bericht)
        {
            // Failures while adding or committing are logged and swallowed, so a failed message
            // never fails an Update or CreateCredit whose reservation is already saved.
            try
            {
                GarrofenMessage message = new GarrofenMessage()
                {
                    UserID = userId,
                    Message = bericht,
                    GarrofenMessageType = GarrofenMessageType.System
                };

                await _garrofenMessageService.AddSystemMessageToThread(BusinessType.Reserveringen, reservationId, message);
                // Committing right after each message means an earlier message stays stored even
                // if a later one fails.
                await _committer.CommitAsync();
            }
            catch (Exception ex)
            {
                _log.Error(ex);
            }
        }
    }
}
