/*
 * Imports cancellations that arrive from channel managers and applies each one to the matching
 * local reservation. Handle walks the incoming list and calls CancelReservation for each entry.
 * CancelReservation finds the reservation by its external number, or through the channel
 * reservation log, and then picks an outcome from the arrival date and the status: delete it,
 * create a cancellation invoice, leave it alone, or fail. Handle branches on that outcome tuple to
 * write audit records, send a mail and update availability. The mail methods share the reservation
 * controller, which must be loaded with Read before its properties are used, and they share
 * _emailAddress, which Handle sets before any mail is sent. A cache key built from channel and id
 * stops a repeat mail for the same cancellation for 25 hours.
 */
using System;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Gateways.Interfaces;
using Garrofen.Gateways.Interfaces.ChannelManagers;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using ServiceStack.Caching;
using ServiceStack.Logging;
using ChannelType = Garrofen.Gateways.Interfaces.ChannelManagers.ChannelType;

namespace Garrofen.Business.Handlers
{
    public class ImportCancelledReservationsRequestHandler : IHandleAsync<ImportCancelledReservationsRequest>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ISettingsController _settingsController;
        private readonly ILog _logger;
        private readonly IEmailController _emailController;
        private readonly ICacheClient _cacheClient;
        private readonly IReserveringBeheerController _reserveringController;
        private readonly IUpdateChannelsHelper _updateChannels;
        private readonly IAuditHelper _auditHelper;
        private readonly ICostsController _costController;
        private readonly IImportReservationsHelper _importReservationsHelper;
        private readonly IHaveConnectionString _connectionString;
        /// <summary>
        /// Filled in by Handle from the online settings on each request, and read by every mail
        /// method, so those methods only work after Handle has set it.
        /// </summary>
        private string _emailAddress;      

        public ImportCancelledReservationsRequestHandler(IUnitOfWork unitOfWork, ISettingsController settingsController, IReserveringBeheerController reserveringController,
            ICacheClient cacheClient, IEmailController emailController, IUpdateChannelsHelper updateChannels, IAuditHelper auditHelper,
            ICostsController costController, IImportReservationsHelper importReservationsHelper, IHaveConnectionString connectionString)
        {
            _reserveringController = reserveringController;
            _settingsController = settingsController;
            _unitOfWork = unitOfWork;
            _cacheClient = cacheClient;
            _emailController = emailController;
            _updateChannels = updateChannels;
            _auditHelper = auditHelper;
            _costController = costController;
            _importReservationsHelper = importReservationsHelper;
            _connectionString = connectionString;

            // The helper gets this same controller instance, so what it does acts on whichever
            // reservation this handler last loaded with Read.
            _importReservationsHelper.SetController(_reserveringController);

            _logger = LogManager.GetLogger(GetType());
        }

        public async Task Handle(ImportCancelledReservationsRequest request)
        {
            _logger.Info("ImportCancelledReservationsRequestHandler", request);

            // check if there are incoming reservations
            if (!request.Reservations.Any())
                return;
            // Settings are read once per request, so every mail sent for this batch goes to one
            // address.
            var emailsSettings = _settingsController.GetSettingsOnline();
            _emailAddress = emailsSettings.EmailAdres;

            // Reservations are handled one after another. An exception rethrown from the catch
            // block ends the loop, so entries later in the list are not processed in that call.
            foreach (var channelReservation in request.Reservations)
            {
                _logger.Info("Importing cancelled reservation with external id " + channelReservation.Id + " from channel " +
                             channelReservation.ChannelType.GetDescription() + " for db " + _connectionString.Database);
                try
                {
                    // The tuple holds the reservation that was found or updated, the cancellation
                    // created for invoiced reservations (null otherwise), and the outcome that
                    // selects the branch below.
                    var cancelResult = await CancelReservation(channelReservation);

                    // Failed covers three cases: no active reservation found (ExistingReservation
                    // is then a deleted record or null), an unsupported status (both reservations
                    // null), and a failed lookup.
                    if (cancelResult.Result == CancellationResult.Failed)
                    {
                        _logger.Info("Cancellation failed expectedly, sending e-mail");
                        // send e-mail to customer listing all required details
                        SendFailedMail(channelReservation);
                    }
                    else if (cancelResult.Result == CancellationResult.UnableToDeleteBecausePaymentExists)
                    {
                        _logger.Info("Unable to delete reservation because a payment was already made, sending e-mail");
                        // The existing reservation and the result are passed so the mail can add
                        // the payment explanation and the reservation details.
                        SendFailedMail(channelReservation, cancelResult.ExistingReservation, cancelResult.Result);
                    }
                    else if (cancelResult.Result == CancellationResult.GuestAlreadyArrived)
                    {
                        _logger.Info($"Cancelling existing reservation with number {cancelResult.ExistingReservation.Reserveringnummer} is prevented because arrival date is today or before today");
                        SendImportPreventedBecauseGuestHasArrivedMail(cancelResult.ExistingReservation, channelReservation);
                    }
                    else
                    {
                        // On the success outcomes, a Create audit record stamped with the
                        // channel's received time (given as UTC) is written first, then a Delete
                        // record with a JSON snapshot of the reservation.
                        if (cancelResult.ExistingReservation != null)
                        {
                            _auditHelper.AddAuditRecord(Interfaces.Models.CrudAction.Create, BusinessType.Reservering, null, null, cancelResult.ExistingReservation.ID, "Cancelled reservation received from " + channelReservation.ChannelType.GetDescription(), channelReservation.ReceivedAt, TimeZoneInfo.Utc);
                        }
                        _auditHelper.AddAuditRecord(Interfaces.Models.CrudAction.Delete, BusinessType.Reservering, cancelResult.ExistingReservation.ToJsonString(), null, cancelResult.ExistingReservation.ID, "Imported cancelled reservation from " + channelReservation.ChannelType.GetDescription());

                        SendSuccessMail(channelReservation, cancelResult);
                    }

                    // Availability is pushed whenever a reservation came back, including the
                    // Failed case where a deleted record was found. When nothing was found at all,
                    // this path skips the update.
                    if (cancelResult.ExistingReservation is not null)
                    {
                        _importReservationsHelper.UpdateAvailability(channelReservation,
                            cancelResult.ExistingReservation);
                    }
                }
                catch (Exception e)
                {
                    // Both the full log entry and the failure mail are sent before the exception
                    // is passed on, so the failure is reported even though processing stops.
                    _logger.Fatal("ImportCancelledReservationsRequest failed for channel " + channelReservation.ChannelType.GetDescription() + " hotelcode " + channelReservation.HotelCode + " and reservation Id " + channelReservation.Id, e);
                    _logger.Info("ImportCancelledReservationsRequest failed", channelReservation);
                    
                    // send e-mail to customer listing all required details
                    SendFailedMail(channelReservation);

                    // Null is passed because the failure may have happened before any local
                    // reservation was known.
                    _importReservationsHelper.UpdateAvailability(channelReservation, null);
                    // A bare throw keeps the original stack trace for the caller.
                    throw;
                }
            }
        }

        /// <summary>
        /// Tries two lookups for an active reservation: first by external number, then through the
        /// log that maps the partner id to an internal id. If neither finds one, it returns a
        /// deleted match (if any) with Failed. If the arrival date is today or earlier, it returns
        /// GuestAlreadyArrived before the status is looked at. Otherwise the status picks the
        /// action. For example, an Optie reservation arriving next week is deleted and gives
        /// DeletedBecauseNotInvoicedYet, while the same reservation arriving today gives
        /// GuestAlreadyArrived.
        /// </summary>
        private async Task<(Reservering ExistingReservation, Reservering NewReservation, CancellationResult Result)> CancelReservation(ChannelReservation channelReservation)
        {
            // The reservation lines are loaded along with the reservation, and only records with
            // IsDeleted unset count as active.
            var existingReservation = await _unitOfWork.Reservering.IncludeOptimized(x => x.ReserveringRegel)
                .Where(r => r.IsDeleted == null && r.ExternReserveringnummer == channelReservation.Id)
                .FirstOrDefaultAsync();

            if (existingReservation is null)
            {
                // try retrieving reservation from channel reservation log
                var resId = await _unitOfWork.ChannelReservationLog
                    .FindWhere(c => c.PartnerReservationId == channelReservation.Id).Select(c => c.InternalReservationId).FirstOrDefaultAsync();

                existingReservation = await _unitOfWork.Reservering.IncludeOptimized(x => x.ReserveringRegel)
                    .Where(r => r.IsDeleted == null && r.ID == resId)
                    .FirstOrDefaultAsync();
            }

            // This branch always ends in Failed. The search without the IsDeleted filter only
            // recovers the record so the caller can report it and update availability.
            if (existingReservation is null)
            {
                _logger.Warn("Cancelled reservation with external id " + channelReservation.Id + " not found, aborting. Might already have been cancelled and therefore deleted.");
                // retrieve it from db regardless of isdeleted (since that's moved to "cancelled" status
                var deletedReservation = await _unitOfWork.Reservering.IncludeOptimized(x => x.ReserveringRegel)
                    .Where(r => r.ExternReserveringnummer == channelReservation.Id)
                    .FirstOrDefaultAsync();

                if (deletedReservation is null)
                {
                    var resId = await _unitOfWork.ChannelReservationLog
                        .FindWhere(c => c.PartnerReservationId == channelReservation.Id)
                        .Select(c => c.InternalReservationId)
                        .FirstOrDefaultAsync();

                    deletedReservation = await _unitOfWork.Reservering.IncludeOptimized(x => x.ReserveringRegel)
                    .Where(r => r.ID == resId)
                    .FirstOrDefaultAsync();
                }
                return (deletedReservation, null, CancellationResult.Failed);
            }
            // Compares local calendar dates, ignoring time of day. An arrival dated today at any
            // hour counts as arrived. Because this check runs before the status switch, even an
            // already cancelled reservation arriving today gets GuestAlreadyArrived.
            if (existingReservation.Aankomstdatum.Date <= DateTime.Now.Date)
            {
                return (existingReservation, null, CancellationResult.GuestAlreadyArrived);
            }

            switch ((ReserveringStatus)existingReservation.Status)
            {
                // These four statuses are treated as not yet invoiced, so the reservation is
                // deleted outright instead of cancelled.
                case ReserveringStatus.Tentatief:
                case ReserveringStatus.Optie:
                case ReserveringStatus.Wachtlijst:
                case ReserveringStatus.Feestdag:
                    {
                        _logger.Info("Deleting cancelled reservation with external id " + channelReservation.Id);

                        // Set before Read and Delete and not reset in this method, so the
                        // controller stays in this mode for the rest of its use.
                        _reserveringController.DisableNotify = true;

                        // Delete takes no id; it acts on the reservation that Read loaded into the
                        // controller, so Read must come first.
                        _reserveringController.Read(existingReservation.ID);
                        try
                        {
                            _reserveringController.Delete();
                        }
                        catch (Exception e)
                        {
                            // On a failed delete, the channel entry is marked Failed and the unit
                            // of work is cancelled before the log entry is added. A payment
                            // exception becomes its own outcome; any other exception goes up to
                            // Handle's catch block.
                            channelReservation.Status = ChannelReservationStatus.Failed;
                            _unitOfWork.Cancel();
                            await _importReservationsHelper.AddChannelReservationLog(channelReservation, existingReservation.ID);
                            if (e is UnableToDeleteBecausePaymentExistsException)
                            {
                                return (existingReservation, null, CancellationResult.UnableToDeleteBecausePaymentExists);
                            }

                            throw;
                        }
                        // On success the log entry keeps the channel status it arrived with.
                        await _importReservationsHelper.AddChannelReservationLog(channelReservation, existingReservation.ID);

                        return (existingReservation, null, CancellationResult.DeletedBecauseNotInvoicedYet);
                    }
                // Already invoiced reservations are not deleted. A cancellation is made and the
                // outcome carries both the updated reservation and the new cancellation.
                case ReserveringStatus.BevestigdDefinitief:
                case ReserveringStatus.Bevestigd:
                    {
                        _logger.Info("Cancelling reservation and creating cancellation invoice for already invoiced reservation with external id " + channelReservation.Id);
                        _reserveringController.DisableNotify = true;

                        _reserveringController.Read(existingReservation.ID);
                        
                        decimal? cancellationFee = null;
                        ExtraKosten cancellationFeeCost = null;

                        // A fee is taken from the channel only for these two channel types, from
                        // the first service described exactly as "Cancellation fee". A price of 25
                        // gives a fee of 25, a missing price gives 0, and no such service leaves
                        // the fee null.
                        if (channelReservation.ChannelType == ChannelType.BookingCom || channelReservation.ChannelType == ChannelType.Airbnb)
                        {
                            if (channelReservation.Services.Any(x => x.Description == "Cancellation fee"))
                            {
                                cancellationFee = channelReservation.Services
                                    .Where(x => x.Description == "Cancellation fee").First().Price ?? 0;
                            }
                        }
                        
                        // If the cost item cannot be found, the error is swallowed and the cost
                        // stays null, so the cancellation is still made.
                        try
                        {
                            cancellationFeeCost = _costController.GetByCodeOrDescription("Cancellation fee", null);
                        }
                        catch { }


                        // The cancellation is stamped with the current UTC time and uses the fee
                        // and cost worked out above.
                        _reserveringController.MaakAnnulering(DateTime.UtcNow, 0, null, cancellationFee, cancellationFeeCost, "");

                        // Item1 is the updated reservation and Item2 is the newly created
                        // cancellation. They become ExistingReservation and NewReservation in the
                        // returned tuple.
                        var result = _reserveringController.UpdateFromChannel(UpdateCheckAction.WijzigingDoorvoeren, true);
                        var reservation = result.Item1;

                        var annulering = result.Item2;

                        await _importReservationsHelper.AddChannelReservationLog(channelReservation, existingReservation.ID);

                        return (reservation, annulering, CancellationResult.CancelledInvoiceAndCancellationCreated);
                    }
                // Nothing is changed for a reservation that is already cancelled; only a log entry
                // is written.
                case ReserveringStatus.Geannuleerd:
                    _logger.Info("Cancelling reservation with external id " + channelReservation.Id + " is already cancelled");

                    await _importReservationsHelper.AddChannelReservationLog(channelReservation, existingReservation.ID);
                    return (existingReservation, null, CancellationResult.WasAlreadyCancelled);
                // Any other status marks the channel entry Failed and breaks out to the final
                // return, which gives (null, null, Failed). The caller then sends the generic
                // failure mail and skips the availability update.
                default:
                    {
                        channelReservation.Status = ChannelReservationStatus.Failed;
                        await _importReservationsHelper.AddChannelReservationLog(channelReservation, existingReservation.ID);
                        break;
                    }
            }

            return (null, null, CancellationResult.Failed);
        }

        /// <summary>
        /// Sends the plain-text failure mail at most once per channel and id while the cache entry
        /// lasts. The payment outcome adds a section with the reason and the reservation details.
        /// </summary>
        private void SendFailedMail(ChannelReservation reservation, Reservering existingReservation = null,
            CancellationResult result = CancellationResult.Failed)
        {
            // With no channel id, one is built from the hotel code and the creation time's ticks,
            // for example hotel code "H1" with ticks 5 gives "H15". Writing it back to the
            // reservation makes the cache key and the mail use the same value.
            if (reservation.Id is null)
            {
                reservation.Id = reservation.HotelCode + $"{reservation.CreationDate.Ticks}";
            }

            // check if mail was already sent for reservation
            string cacheResult = _cacheClient.Get<string>(GetCacheKey(reservation));

            // A non-blank cached value means a mail for this channel and id has already been sent,
            // so nothing is sent.
            if (string.IsNullOrWhiteSpace(cacheResult))
            {
                // store in cache
                _cacheClient.Add(GetCacheKey(reservation), reservation.Id, DateTime.Now.AddHours(25));

                // Gives the channel's reservation number, the channel name and the business name
                // from GetSettings, and asks the user to carry out the cancellation by hand.
                var mailBody = $"Beste Garrofen gebruiker,{Environment.NewLine}{Environment.NewLine}Er is een annulering ontvangen van een reservering met reserveringsnummer {reservation.Id} bij {reservation.ChannelType.GetDescription()} voor {_settingsController.GetSettings().Naam}.{Environment.NewLine}Deze kon helaas niet automatisch doorgevoerd worden.{Environment.NewLine}Voer de annulering handmatig uit in Garrofen.";

                // Read loads the reservation so the contact person and accommodations come from
                // the controller. The dates and the number of persons come from
                // existingReservation, which must therefore be non-null for this outcome.
                if (result == CancellationResult.UnableToDeleteBecausePaymentExists)
                {
                    _reserveringController.Read(existingReservation.ID);
                    mailBody += $"{Environment.NewLine}{Environment.NewLine}De reden waarom de annulering niet automatisch doorgevoerd kon worden:{Environment.NewLine}De reservering is nog niet gefactureerd. In dat geval wordt er vanuit gegaan dat de reservering simpelweg verwijderd kan worden.{Environment.NewLine}Echter, omdat er op deze reservering al een betaling is geregistreerd, kan deze niet meer zomaar verwijderd worden.{Environment.NewLine}Op basis van uw annuleringsvoorwaarden zal de gast misschien nog terugbetaald moeten worden.{Environment.NewLine}U kunt het automatisch verwerken van annuleringen bevorderen door de reservering zo snel mogelijk definitef te maken zodra er een betaling is toegevoegd.{Environment.NewLine}{Environment.NewLine}Extra informatie over de (ongewijzigde) reservering in Garrofen:{Environment.NewLine}Reserveringsnummer Garrofen: {existingReservation.Reserveringnummer}{Environment.NewLine}Naam: {_reserveringController.Reservering.Contactpersoon}{Environment.NewLine}Aankomst: {existingReservation.Aankomstdatum:dd-MM-yyyy}{Environment.NewLine}Vertrek: {existingReservation.Vertrekdatum:dd-MM-yyyy}{Environment.NewLine}Aantal personen: {existingReservation.AantalPersonen}{Environment.NewLine}Accommodatie(s): {string.Join(", ", _reserveringController.GetAccommodatiesInReservering().Select(x => x.Naam))}";
                }
                mailBody += $"{Environment.NewLine}{Environment.NewLine}Met vriendelijke groet,{Environment.NewLine}Team Garrofen";

                // The body is passed as plain text with an empty HTML argument; SendSuccessMail
                // swaps these two arguments.
                _emailController.SendMail(_emailAddress,
                    "Fout bij annuleren reservering van " + reservation.ChannelType.GetDescription(), mailBody, string.Empty, "info@helpdesk.example", "Garrofen", false);
            }
        }

        /// <summary>
        /// Unlike the other mails, this one has no cache check, so it is sent each time such a
        /// cancellation arrives. The accommodation names use a null-conditional, so null entries
        /// become blanks.
        /// </summary>
        private void SendImportPreventedBecauseGuestHasArrivedMail(Reservering existingReservation, ChannelReservation reservation)
        {
            _reserveringController.Read(existingReservation.ID);

            var mailBody = $"Beste Garrofen gebruiker,{Environment.NewLine}{Environment.NewLine}Er is een annulering ontvangen van een reservering met reserveringsnummer {reservation.Id} bij {reservation.ChannelType.GetDescription()} voor {_settingsController.GetSettings().Naam}.{Environment.NewLine}Deze is niet automatisch doorgevoerd omdat de gast al gearriveerd is (of vandaag aankomt). Het automatisch doorvoeren van de annulering zou er voor kunnen zorgen dat wijzigingen, gemaakt na het inchecken, verloren gaan.{Environment.NewLine}U kunt de reservering aan de hand van het nummer opzoeken bij {reservation.ChannelType.GetDescription()} en handmatig in Garrofen doorvoeren.{Environment.NewLine}{Environment.NewLine}Extra informatie over de (ongewijzigde) reservering in Garrofen:{Environment.NewLine}Reserveringsnummer Garrofen: {existingReservation.Reserveringnummer}{Environment.NewLine}Naam: {_reserveringController.Reservering.Contactpersoon}{Environment.NewLine}Aankomst: {existingReservation.Aankomstdatum:dd-MM-yyyy}{Environment.NewLine}Vertrek: {existingReservation.Vertrekdatum:dd-MM-yyyy}{Environment.NewLine}Aantal personen: {existingReservation.AantalPersonen}{Environment.NewLine}Accommodatie(s): {string.Join(", ", _reserveringController.GetAccommodatiesInReservering().Select(x => x?.Naam))}{Environment.NewLine}{Environment.NewLine}Met vriendelijke groet,{Environment.NewLine}Team Garrofen";

            _emailController.SendMail(_emailAddress,
                "Fout bij annuleren reservering van " + reservation.ChannelType.GetDescription(), mailBody, string.Empty, "info@helpdesk.example", "Garrofen", false);
        }

        /// <summary>
        /// Builds an HTML mail whose middle paragraph depends on the outcome, followed by a details
        /// table, and uses the same once-per-cache-window check as the failure mail.
        /// </summary>
        private void SendSuccessMail(ChannelReservation reservation, (Reservering ExistingReservation, Reservering NewReservation, CancellationResult Result) result)
        {
            if (reservation.Id is null)
            {
                // Same fallback id as in SendFailedMail, so both mail methods build the same key
                // for a reservation that has no id.
                reservation.Id = reservation.HotelCode + $"{reservation.CreationDate.Ticks}";
            }

            // check if mail was already sent for reservation
            string cacheResult = _cacheClient.Get<string>(GetCacheKey(reservation));

            if (string.IsNullOrWhiteSpace(cacheResult))
            {
                // store in cache
                _cacheClient.Add(GetCacheKey(reservation), reservation.Id, DateTime.Now.AddHours(25));

                // For the invoiced outcome, this loads the reservation returned by
                // UpdateFromChannel rather than the one originally found.
                _reserveringController.Read(result.ExistingReservation.ID);

                var mailBodyHtml = $"Beste Garrofen gebruiker,<br><br>Een reservering van {reservation.ChannelType.GetDescription()} voor {_settingsController.GetSettings().Naam} is geannuleerd.<br>";
                // Each success outcome gets its own paragraph; any other outcome gets none and
                // goes straight to the details.
                if (result.Result == CancellationResult.DeletedBecauseNotInvoicedYet)
                {
                    mailBodyHtml += "Omdat de reservering nog niet gefactureerd is, hebben we deze direct naar de prullenbak verplaatst. Je kunt de reservering terugvinden in en eventueel terugplaatsen vanuit de prullenbak. Zie <a href=\"http://support.helpdesk.example/a/solutions/articles/22000240260\">http://support.helpdesk.example/a/solutions/articles/22000240260</a>";
                }
                else if (result.Result == CancellationResult.CancelledInvoiceAndCancellationCreated)
                {
                    mailBodyHtml += "Deze reservering was reeds gefactureerd in Garrofen. Daarom is de status van deze factuur gewijzigd naar \"Geannuleerde factuur\". Hierdoor is de reservering verdwenen uit het planbord, maar nog wel terug te vinden in Garrofen. Naast deze geannuleerde factuur is alvast een nieuwe annulering klaargezet die u naar de gast moet versturen.<br><br>";
                    // Only the invoiced outcome asks the user to act: check the cancellation, add
                    // any fees and send it to the guest.
                    mailBodyHtml += "<b>Let op! U moet nog iets doen:</b>";
                    mailBodyHtml += "<ol><li>Controleer de annulering in Garrofen</li><li>Voeg eventueel nog annuleringskosten toe</li><li>Verstuur de annulering naar de gast</li></ol>Voor meer informatie, zie <a href=\"http://support.helpdesk.example/a/solutions/articles/22000253402\">http://support.helpdesk.example/a/solutions/articles/22000253402</a>";
                }
                else if (result.Result == CancellationResult.WasAlreadyCancelled)
                {
                    mailBodyHtml += $"Deze reservering was reeds geannuleerd in Garrofen, daarom hebben we in Garrofen niets gewijzigd. U kunt de annulering eventueel nog opzoeken in het systeem van {reservation.ChannelType.GetDescription()} en vergelijken met die in Garrofen.";
                }
                mailBodyHtml += "<br><br>";
                mailBodyHtml += "<b>Details annulering</b><br>";
                mailBodyHtml += $"<table><tr><td>Reserveringsnummer {reservation.ChannelType.GetDescription()}</td><td>" + reservation.Id + $"</td></tr>";
                // NewReservation is set only for the invoiced outcome. In that case the table
                // shows both the cancelled invoice number and the new cancellation's number.
                if (result.NewReservation != null)
                {
                    mailBodyHtml += $"<tr><td>Geannuleerde factuur Garrofen</td><td>{result.ExistingReservation.Reserveringnummer}</td></tr>";
                    // The new cancellation's number is read fresh from the database without
                    // tracking; if no row is found the cell stays empty.
                    mailBodyHtml += $"<tr><td>Nieuwe annulering Garrofen</td><td>{_unitOfWork.Reservering.AsNoTracking()
                        .FirstOrDefault(x => x.ID == result.NewReservation.ID)?.Reserveringnummer}</td></tr>";
                }
                else
                {

                    mailBodyHtml += $"<tr><td>Reserveringsnummer Garrofen</td><td>{result.ExistingReservation.Reserveringnummer}</td></tr>";
                }
                // The contact person and accommodations come from the reservation loaded by the
                // Read above, and the dates and persons from the tuple.
                mailBodyHtml += $"<tr><td>Naam</td><td>{_reserveringController.Reservering.Contactpersoon}</td></tr>";
                mailBodyHtml += $"<tr><td>Aankomst</td><td>{result.ExistingReservation.Aankomstdatum:dd-MM-yyyy}</td></tr>";
                mailBodyHtml += $"<tr><td>Vertrek</td><td>{result.ExistingReservation.Vertrekdatum:dd-MM-yyyy}</td></tr>";
                mailBodyHtml += $"<tr><td>Aantal personen</td><td>{result.ExistingReservation.AantalPersonen}</td></tr>";
                mailBodyHtml += $"<tr><td>Accommodatie(s)</td><td>{string.Join(", ", _reserveringController.GetAccommodatiesInReservering().Select(x => x.Naam))}</td></tr></table>";
                mailBodyHtml += "<br>Met vriendelijke groet,<br>Team Garrofen";

                // The HTML body goes in the fourth argument with an empty plain-text body.
                _emailController.SendMail(_emailAddress,
                    "Reservering geannuleerd via " + reservation.ChannelType.GetDescription(), string.Empty, mailBodyHtml,"info@helpdesk.example","Garrofen", false);
            }
        }
        /// <summary>
        /// Joins a fixed prefix, the channel enum name and the id. For example, an id of "123"
        /// gives "ImportCancelledReservation_" plus the enum name plus "_123", so equal ids from
        /// different channels get different keys.
        /// </summary>
        private string GetCacheKey(ChannelReservation reservation)
        {
            return "ImportCancelledReservation_" + reservation.ChannelType.ToString() + "_" + reservation.Id;
        }

    }
}
