/*
 * Sends a reservation confirmation for a task. Reservations still in status None or
 * OptionGeannuleerd are first turned into a confirmation through the management controller, saved
 * and audited. The handler then resolves the recipient and loads the confirmation layout for the
 * customer's language. It exports the confirmation report to HTML for the mail body and to PDF for
 * the attachment. It mail-merges the layout's RTF e-mail text and sends it through Mandrill, or
 * else through the e-mail controller with a completion event. Failures are caught, logged,
 * reported as an event and returned as an unsuccessful result.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Events;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using Garrofen.ReserveringsProgramma;
using DevExpress.XtraPrinting;
using DevExpress.XtraRichEdit.API.Native;
using DevExpress.XtraRichEdit;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.IO;
using System.Linq;
using System.Net.Mail;
using System.Threading.Tasks;
using DevExpress.XtraReports.UI;
using Garrofen.Events.Reservations;
using Garrofen.Business.Interfaces.Models;

namespace Garrofen.Business.Helpers
{
    public class SendConfirmationRequestHandler : IHandleAsync<SendConfirmationRequest, TaskResult>
    {
        private IUnitOfWork _unitOfWork;
        private readonly ILog _logger;
        private readonly IReserveringBeheerController _beheerController;
        private readonly IEmailController _emailController;
        private readonly ISettingsController _settings;
        private readonly IAuditHelper _auditHelper;
        private readonly IMandrillController _mandrillController;
        private IDocumentHelper _documentHelper;
        private readonly IPublishEvent _eventPublisher;
        public SendConfirmationRequestHandler( IUnitOfWork unitOfWork, IDocumentHelper documentHelper, IPublishEvent eventPublisher, IReserveringBeheerController beheerController, IEmailController emailController, ISettingsController settings, IAuditHelper auditHelper, IMandrillController mandrillController )
        {
            _unitOfWork = unitOfWork;
            _beheerController = beheerController;
            _emailController = emailController;
            _settings = settings;
            _auditHelper = auditHelper;
            _mandrillController = mandrillController;
            _documentHelper = documentHelper;
            _eventPublisher = eventPublisher;
            _logger = LogManager.GetLogger(GetType());
        }

        public async Task<TaskResult> Handle( SendConfirmationRequest message )
        {
            Reservering reservation;
            try
            {
                // The controller's flags are set before the reservation is prepared and changed,
                // so they apply to the whole confirmation step.
                _beheerController.CanChangeDownloadStatus = true;
                reservation = _documentHelper.PrepareReservation( message.Task.ReservationId.Value );

                _beheerController.DisableNotify = true;
                // A JSON snapshot of the reservation as loaded is kept as the "before" state of
                // the audit record.
                var reservationjsonold = reservation.ToJsonString();
                // Only unconfirmed reservations, or ones whose option was cancelled, are
                // converted. Reservations in any other status are mailed as they are.
                if ( reservation.Status == (int)Data.Models.ReserveringStatus.None || reservation.Status == (int)Data.Models.ReserveringStatus.OptionGeannuleerd )
                {
                    // The time is captured before the confirmation is made and passed to the audit
                    // record.
                    var oldDateTime = DateTime.UtcNow;

                    _beheerController.MaakBevestiging( DateTime.UtcNow );
                    _beheerController.Update( UpdateCheckAction.NoCheck, false, true, true );
                    // The reservation is re-read from the controller after Update, so the mail and
                    // the audit use the confirmed state.
                    reservation = _beheerController.Reservering;
                    // Audit failures are swallowed so that a successful confirmation is still
                    // mailed.
                    try
                    {
                        await _auditHelper.AddAuditRecordAsync( Business.Interfaces.Models.CrudAction.Update, BusinessType.Reserveringen, reservationjsonold, reservation.ToJsonString(), reservation.ID, "Confirmation sent by Task", oldDateTime, TimeZoneInfo.Utc );
                    }
                    catch
                    {
                    }
                }

                // Token resolution works as for letters: guest, invoice customer falling back to
                // guest, or first owner with an address. Any other value is used as a literal
                // address.
                string emailaddress = message.Task.TaakDoelWaarde;
                if ( emailaddress == "[GastEmail]" )
                    emailaddress = reservation.Klant.Email;
                else if ( emailaddress == "[FactuurEmail]" )
                    emailaddress = ( reservation.FactuurKlant ?? reservation.Klant ).Email;
                else if ( emailaddress == "[EigenaarEmail]" )
                {
                    foreach ( ReserveringRegel rr in reservation.ReserveringRegel )
                    {
                        if ( rr.Accommodatie1.Klant != null && !string.IsNullOrWhiteSpace( rr.Accommodatie1.Klant.Email ))
                        {
                            emailaddress = rr.Accommodatie1.Klant.Email;
                            break;
                        }
                    }
                }

                // A blank address returns a failure before anything is exported, and no event is
                // published.
                if ( string.IsNullOrWhiteSpace( emailaddress ) )
                { 
                    return new TaskResult() { success = false, Message = "Geen emailadres ingevuld" };
                }

                // The layout must exist in the customer's exact language; there is no fallback to
                // another language here.
                var layout = _unitOfWork.ReserveringLayoutTaal.FindWhere( t => t.ReserveringLayoutID == message.Task.TaakDoel && t.TaalID == reservation.Klant.Taal ).FirstOrDefault();
                if ( layout == null )
                {
                    return new TaskResult() { success = false, Message = "Geen layout aanwezig voor de taal van deze klant" };
                }
                var settingsOnline = _settings.GetSettingsOnline();

                using RichEditDocumentServer richEditServer = new();
                using MemoryStream ms = new();

                // The confirmation report is built once and feeds both the HTML body and the PDF
                // attachment.
                using var report = _beheerController.GetReport( ReserveringStatus.Bevestiging, layout.ReserveringLayoutID, reservation.Klant.Taal1.Code );
                using MemoryStream stream = new();
                // The export settings produce one self-contained HTML file with embedded images,
                // inline CSS and table layout, so it can be placed in a mail body.
                report.ExportOptions.Html.EmbedImagesInHTML = true;
                report.ExportOptions.Html.ExportMode = HtmlExportMode.SingleFile;
                report.ExportOptions.Html.InlineCss = true;
                report.ExportOptions.Html.TableLayout = true;


                // After export the stream position is at its end, which is why the handler below
                // rewinds it before reading.
                report.ExportToHtml( stream );

                //Get your list of objects for the merge source
                var list = new List<ReserveringMailMerge>();
                list.Add( new ReserveringMailMerge( reservation, _unitOfWork, _settings.GetSettingsOnline(), _settings.GetSettingsExtended() ) );
                //Set the RTF content of the RichEditControl
                richEditServer.RtfText = layout.EmailTekst;

                //Set a few key settings
                richEditServer.Options.Fields.UseCurrentCultureDateTimeFormat = true;
                richEditServer.Options.MailMerge.DataSource = list;
                richEditServer.Options.MailMerge.ViewMergedData = true;
                // These separators make masked numbers show a decimal comma and dot grouping, as
                // in 1.234,50.
                richEditServer.Options.MailMerge.CustomSeparators.MaskDecimalSeparator = ",";
                richEditServer.Options.MailMerge.CustomSeparators.MaskGroupSeparator = ".";
                using StreamReader streamreader = new StreamReader( stream );

                // A document variable field named ReportHTML in the e-mail text is filled with a
                // document built from the HTML report export. Other variable names are left to
                // default handling.
                richEditServer.Document.CalculateDocumentVariable += delegate ( object s, CalculateDocumentVariableEventArgs e )
                {
                    if ( e.VariableName == "ReportHTML" )
                    {
                        RichEditDocumentServer htmlServer = new();
                        stream.Position = 0;
                        htmlServer.HtmlText = streamreader.ReadToEnd();
                        e.Value = htmlServer;
                        e.Handled = true;
                    }
                };

                //Create the MailMergeOptions object
                var mailMergeOptions = richEditServer.CreateMailMergeOptions();
                mailMergeOptions.DataSource = list;

                // Merging raises CalculateDocumentVariable, so the handler above must be attached
                // before this call.
                richEditServer.MailMerge( mailMergeOptions, ms, DevExpress.XtraRichEdit.DocumentFormat.Rtf );

                RichEditDocumentServer mergeDocument = new RichEditDocumentServer();
                // The merged RTF is rewound and loaded into a separate document that becomes the
                // mail body.
                ms.Position = 0;
                mergeDocument.LoadDocument( ms, DevExpress.XtraRichEdit.DocumentFormat.Rtf );
                bool success = false;
                using var streampdf = new MemoryStream();
                // When the layout sets NoAttachment, the PDF stream stays empty but is still
                // passed to both send paths below.
                if ( !layout.ReserveringLayout.NoAttachment )
                {
                    report.ExportToPdf( streampdf );
                    // The stream is rewound so the Mandrill attachment reads the PDF from its
                    // start.
                    streampdf.Position = 0;
                }

                var onderwerp = StringReplacer.ReplaceTags(reservation, layout.EmailOnderwerp, reservation.Klant, settingsOnline);

        		// Like the letter handler, this branch needs both a transactional key and a
        		// template. It returns success without publishing a completion event.
        		if ( !string.IsNullOrWhiteSpace( settingsOnline.MailChimpTransactionalKey ) && !string.IsNullOrWhiteSpace( layout.MailTemplate ) )
        		{
        			List<Attachment> list2 = new List<Attachment>();
        			list2.Add( new Attachment( streampdf, $"Bevestiging {reservation.Reserveringnummer}.pdf", "application/pdf" ) );
        			await _mandrillController.Send( layout.MailTemplate, onderwerp, _beheerController.GetReportPlaceholder(), emailaddress, "", "", list2 );
        			return new TaskResult() { success = true, Message = "Mail successvol verzonden" };
		        }

                // ToArray copies the whole PDF buffer regardless of the stream position.
                success = _emailController.SendMail( emailaddress, onderwerp, new ExportMailMessage( mergeDocument ), settingsOnline.EmailAdres, settingsOnline.EmailNaam, settingsOnline.InNameOf, $"Bevestiging {reservation.Reserveringnummer}.pdf", streampdf.ToArray(), "application/pdf" );

                // The success event is published even when SendMail returned false.
                await _eventPublisher.SendAsync( Events.Reservations.TaskSendCompleted.CreateSucceeded( message.Task.ReservationId.Value.ToString(), message.Task.ID.ToString() ) );
                return new TaskResult() { success = success, Message = "Mail successvol verzonden" };
            }
            catch ( Exception ex )
            {
                // The failure event is published before the error is logged.
                await _eventPublisher.SendAsync( TaskSendCompleted.CreateFailed( message.Task.ReservationId.Value.ToString(), message.Task.ID.ToString(), ex.Message ) );
                _logger.Error( ex.Message, ex );
                return new TaskResult() { success = false, Message = "Fout opgetreden: " + ex.Message };
            }
        }

    }
}
