/*
 * Cancels a reservation found by its reservation number, then emails the address from the online
 * settings about the result. Handle picks a path from the stored status. Statuses that are not yet
 * invoiced are deleted outright. An invoiced reservation gets a cancellation created and saved
 * through the controller. One that is already cancelled is accepted unchanged. Both changing paths
 * write audit records, ignore any audit failure, and call SendSuccessMail. The injected
 * reservation controller is shared state: each path loads the reservation into it, and the mail
 * builder reloads it to read the contact person and accommodations.
 */
using System;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using ServiceStack.Logging;
using System.Data.Entity;

namespace Garrofen.Business.Handlers
{
    public class CancelReservationRequestHandler : IHandleAsync<CancelReservationRequest, bool>
    {
        private readonly IReserveringBeheerController _controller;
        private readonly IUnitOfWork _UnitOfWork;
        private readonly IEmailController _emailController;
        private readonly ISettingsController _settingsController;
        private readonly ILog _Logger;
        private readonly IAuditHelper _auditController;

        public CancelReservationRequestHandler(IReserveringBeheerController controller, IEmailController emailController, ISettingsController settingsController, IAuditHelper auditController, IUnitOfWork unitOfWork)
        {
            _auditController = auditController;
            _Logger = LogManager.GetLogger(GetType());
            _controller = controller;
            _settingsController = settingsController;
            _emailController = emailController;
            _UnitOfWork = unitOfWork;
        }

        /// <summary>
        /// Builds an HTML summary and sends it. The explanatory paragraph depends on
        /// cancellationResult. When a cancellation record is present, the table lists the cancelled
        /// invoice and the new cancellation's number; otherwise it shows only the reservation
        /// number.
        /// </summary>
        private async Task SendSuccessMail((Reservering reservation, Reservering cancellation, CancellationResult cancellationResult) result)
        {
            // Reloads the reservation into the controller, because the contact person and
            // accommodation list below are read from the controller rather than from the passed-in
            // reservation.
            _controller.Read(result.reservation.ID);

            string mailBodyHtml = $"Beste Garrofen gebruiker,<br><br>Een reservering met reserveringnummer {result.reservation.Reserveringnummer} is geannuleerd.<br>";

            if (result.cancellationResult == CancellationResult.DeletedBecauseNotInvoicedYet)
            {
                mailBodyHtml += "Omdat de reservering nog niet gefactureerd is, hebben we deze direct naar de prullenbak verplaatst. Je kunt de reservering terugvinden in en eventueel terugplaatsen vanuit de prullenbak. Zie <a href=\"http://support.helpdesk.example/a/solutions/articles/22000240260\">http://support.helpdesk.example/a/solutions/articles/22000240260</a>";
            }
            else if (result.cancellationResult == CancellationResult.CancelledInvoiceAndCancellationCreated)
            {
                mailBodyHtml += "Deze reservering was reeds gefactureerd in Garrofen. Daarom is de status van deze factuur gewijzigd naar \"Geannuleerde factuur\". Hierdoor is de reservering verdwenen uit het planbord, maar nog wel terug te vinden in Garrofen. Naast deze geannuleerde factuur is alvast een nieuwe annulering klaargezet die u naar de gast moet versturen.<br><br>";
                mailBodyHtml += "<b>Let op! U moet nog iets doen:</b>";
                mailBodyHtml += "<ol><li>Controleer de annulering in Garrofen</li><li>Voeg eventueel nog annuleringskosten toe</li><li>Verstuur de annulering naar de gast</li></ol>Voor meer informatie, zie <a href=\"http://support.helpdesk.example/a/solutions/articles/22000253402\">http://support.helpdesk.example/a/solutions/articles/22000253402</a>";
            }

            mailBodyHtml += "<br><br>";
            mailBodyHtml += "<b>Details annulering</b><br>";
            mailBodyHtml += $"<table><tr><td>Reserveringsnummer </td><td>{result.reservation.Reserveringnummer}</td></tr>";

            if (result.cancellation != null)
            {
                mailBodyHtml += $"<tr><td>Geannuleerde factuur Garrofen</td><td>{result.reservation.Reserveringnummer}</td></tr>";

                // The cancellation's number is read back from the database by ID. If no row is
                // found, the null-conditional leaves the cell empty.
                mailBodyHtml +=
                    $"<tr><td>Nieuwe annulering Garrofen</td><td>{(await _UnitOfWork.Reservering.AsNoTracking().FirstOrDefaultAsync(x => x.ID == result.cancellation.ID))?.Reserveringnummer}</td></tr>";
            }
            else
            {
                mailBodyHtml += $"<tr><td>Reserveringsnummer Garrofen</td><td>{result.reservation.Reserveringnummer}</td></tr>";
            }

            mailBodyHtml += "<tr><td>Naam</td><td>" + _controller.Reservering.Contactpersoon + "</td></tr>";
            mailBodyHtml += "<tr><td>Aankomst</td><td>" + result.reservation.Aankomstdatum.ToString("dd-MM-yyyy") + "</td></tr>";
            mailBodyHtml += "<tr><td>Vertrek</td><td>" + result.reservation.Vertrekdatum.ToString("dd-MM-yyyy") + "</td></tr>";
            mailBodyHtml += $"<tr><td>Aantal personen</td><td>{result.reservation.AantalPersonen}</td></tr>";
            // Accommodation names are joined with a comma, so two accommodations A and B give "A,
            // B".
            mailBodyHtml += "<tr><td>Accommodatie(s)</td><td>" + string.Join(", ", _controller.GetAccommodatiesInReservering().Select(x => x.Naam)) + "</td></tr></table>";
            mailBodyHtml += "<br>Met vriendelijke groet,<br>Team Garrofen";

            await _emailController.SendMailAsync((await _settingsController.GetSettingsOnlineAsync()).EmailAdres, "Reservering geannuleerd via Garrofen API", string.Empty, mailBodyHtml, "noreply@mailer.example", "Garrofen", false);
        }

        public async Task<bool> Handle(CancelReservationRequest message)
        {
            // A number of 0 is treated as missing and returns false before logging or querying. An
            // unknown non-zero number throws below instead.
            if (message.ReservationNumber == 0)
            {
                return false;
            }

            _Logger.Info("CancelReservationRequestHandler", message);

            var reservation =
                await _UnitOfWork.Reservering.FindWhere(r => r.Reserveringnummer == message.ReservationNumber)
                    .FirstOrDefaultAsync();

            if (reservation == null)
            {
                throw new Exception($"Reservation {message.ReservationNumber} not found!");
            }

            // Status is stored as a number and cast to the enum. Any value without a case falls
            // out of the switch to the exception at the end.
            switch ((ReserveringStatus)reservation.Status)
            {
                case ReserveringStatus.Reservering:
                case ReserveringStatus.Optie:
                case ReserveringStatus.Voorlopig:
                case ReserveringStatus.Offerte:

                    // Set on the shared controller before loading, so it is in effect for the
                    // delete that follows.
                    _controller.DisableNotify = true;

                    await _controller.ReadAsync(reservation.ID);

                    await _controller.DeleteAsync();
                    try
                    {
                        // The audit entry serialises the controller's reservation after the
                        // delete. Any audit failure is swallowed, so the mail is still sent and
                        // true is returned.
                        await _auditController.AddAuditRecordAsync(CrudAction.Delete, BusinessType.Reservering, "", _controller.Reservering.ToJsonString(), _controller.Reservering.ID, "Deleted by API");
                    }
                    catch { }

                    // No cancellation record exists on this path, so the mail shows only the plain
                    // reservation-number row.
                    await SendSuccessMail((reservation, null, CancellationResult.DeletedBecauseNotInvoicedYet));
                    return true;

                case ReserveringStatus.Factuur:

                    _Logger.Debug("Cancelling reservation and creating cancellation invoice for already invoiced reservation with id " + reservation.ID);

                    _controller.DisableNotify = true;

                    await _controller.ReadAsync(reservation.ID);

                    decimal? cancellationPercentage = null;
                    ExtraKosten cancellationCosts = null;

                    _Logger.Debug("Creating cancellation");
                    // The cancellation is created with no percentage and no extra costs. The
                    // success mail asks the recipient to review it, add cancellation costs if
                    // needed, and send it to the guest.
                    _controller.MaakAnnulering(DateTime.UtcNow, 0, null, cancellationPercentage, cancellationCosts, "");

                    _Logger.Debug("Saving cancellation");
                    // Saving returns the updated reservation and the new cancellation. Both are
                    // audited and passed to the mail, which then lists the cancellation's own
                    // number.
                    var (reservering, annulering) = await _controller.UpdateFromChannelAsync(UpdateCheckAction.None);
                    try
                    {

                        _Logger.Debug("Insert first audit record");
                        await _auditController.AddAuditRecordAsync(CrudAction.Update, BusinessType.Reservering, "", reservering.ToJsonString(), reservering.ID, "Cancelled by API");

                        _Logger.Debug("Insert second audit record");
                        await _auditController.AddAuditRecordAsync(CrudAction.Update, BusinessType.Reservering, "", annulering.ToJsonString(), annulering.ID, "Cancelled by API");
                    }
                    catch { }

                    _Logger.Debug("Sending mail");
                    await SendSuccessMail((reservering, annulering, CancellationResult.CancelledInvoiceAndCancellationCreated));

                    _Logger.Debug("Cancellation done");

                    return true;

                // An already cancelled reservation counts as success without any change, so
                // repeating the request does not fail.
                case ReserveringStatus.Geannuleerd:

                    _Logger.Info("reservation already cancelled, id " + reservation.ID);

                    return true;
            }

            throw new Exception($"Reservation {message.ReservationNumber} cannot be canceled because it is an unknown type to cancel");


        }

    }
}
