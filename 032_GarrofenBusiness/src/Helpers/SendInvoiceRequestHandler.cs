/*
 * Runs a queued task that invoices a reservation and mails the invoice. It loads the reservation
 * through the shared reservation controller, creates and saves the invoice when the status allows,
 * records an audit entry, and then resolves the recipient from the task's target value. The mail
 * body is the layout's RTF text, mail-merged with the reservation and with the invoice report
 * embedded as HTML. The same report is exported as the PDF attachment. The mail goes through the
 * Mandrill template route when that is configured, or else through the regular mail controller,
 * and a completion event is published after the latter route and on failure.
 */
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using System;
using System.Threading.Tasks;
using System.Linq;
using System.Net.Mail;
using System.Collections.Generic;
using System.IO;
using DevExpress.XtraRichEdit;
using Garrofen.ReserveringsProgramma.Controllers;
using Garrofen.ReserveringsProgramma;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Requests;
using ServiceStack.Text;
using Garrofen.Business.Interfaces.Helpers;
using DevExpress.XtraReports.UI;
using DevExpress.XtraPrinting;
using Garrofen.Events;
using Garrofen.Events.Reservations;
using BusinessType = Garrofen.Data.Models.BusinessType;

namespace Garrofen.Business.Helpers
{
    /// <summary>
    /// Handles SendInvoiceRequest messages and returns a TaskResult instead of throwing. Every
    /// exception inside Handle is turned into a failed result.
    /// </summary>
    public class SendInvoiceRequestHandler : IHandleAsync<SendInvoiceRequest, TaskResult>
    {
        private IUnitOfWork _unitOfWork;
        private readonly ILog _logger;
        private readonly IReserveringBeheerController _beheerController;
        private readonly IEmailController _emailController;
        private readonly ISettingsController _settings;
        private readonly IAuditHelper _auditHelper;
        private readonly IMandrillController _mandrillController;
        private readonly Business.Interfaces.Helpers.IDocumentHelper _documentHelper;
        private readonly IPublishEvent _eventPublisher;

        public SendInvoiceRequestHandler(IUnitOfWork unitOfWork, Business.Interfaces.Helpers.IDocumentHelper documentHelper,
            IPublishEvent eventPublisher, IReserveringBeheerController beheerController, IEmailController emailController,
            ISettingsController settings, IAuditHelper auditHelper, IMandrillController mandrillController)
        {
            _unitOfWork = unitOfWork;
            _beheerController = beheerController;
            _emailController = emailController;
            _settings = settings;
            _auditHelper = auditHelper;
            _mandrillController = mandrillController;
            _documentHelper = documentHelper;
            _eventPublisher = eventPublisher;
            _logger = ServiceStack.Logging.LogManager.GetLogger(GetType());
        }
        public async Task<TaskResult> Handle(SendInvoiceRequest message)
        {
            try
            {
                // These flags are set on the injected controller before Read, so the read,
                // invoicing and update below run with notifications off and with download-status
                // changes allowed.
                _beheerController.DisableNotify = true;
                _beheerController.CanChangeDownloadStatus = true;
                Reservering reservation;

                // Prepares the document helper for the same reservation ID that the controller
                // reads next. A null ReservationId throws here, and the catch block handles it.
                _documentHelper.PrepareReservation(message.Task.ReservationId.Value);
                _beheerController.Read(message.Task.ReservationId.Value);
                reservation = _beheerController.Reservering;
                // Takes a snapshot of the reservation before invoicing, so the audit record can
                // hold the state before and after.
                string oldJson = reservation.ToJsonString();
                DateTime maakDatum = DateTime.UtcNow;
                // An invoice is only created for Definitief, Optie and AanvraagInDefinitief
                // reservations. Any other status skips invoicing and mails the reservation as it
                // was read.
                if (reservation.Status == (int)ReserveringStatus.Definitief ||
                    reservation.Status == (int)ReserveringStatus.Optie ||
                    reservation.Status == (int)ReserveringStatus.AanvraagInDefinitief)
                {
                    // All invoice steps share the same maakDatum, which is also the timestamp of
                    // the audit record.
                    _beheerController.MaakFactuur(maakDatum);
                    _beheerController.Update(UpdateCheckAction.BoekingControle, false, true, true);
                    // Reads the controller's Reservering again after MaakFactuur and Update, so
                    // the audit and the mail use the updated state.
                    reservation = _beheerController.Reservering;

                    // A failing audit write is swallowed, so the invoice mail is still sent.
                    try
                    {
                        await _auditHelper.AddAuditRecordAsync(Interfaces.Models.CrudAction.Update, BusinessType.Reserveringen, oldJson, reservation.ToJsonString(),
                            reservation.ID, "Invoiced sent by Task", maakDatum);
                    }
                    catch
                    {
                    }
                }

                //Get TaakDoelWaarde
                var email = message.Task.TaakDoelWaarde;

                // The target value is either a literal address or a placeholder. [GastEmail] uses
                // the guest, [FactuurEmail] uses the invoice customer and falls back to the guest
                // when there is none, and [EigenaarEmail] uses an accommodation owner.
                if (email == "[GastEmail]")
                {
                    email = reservation.Klant.Email;
                }
                else if (email == "[FactuurEmail]")
                {
                    email = (reservation.FactuurKlant ?? reservation.Klant).Email;
                }
                else if (email == "[EigenaarEmail]")
                {
                    //Krijgen emailadres van de eerste accommodatie
                    foreach (var item in reservation.ReserveringRegel)
                    {
                        // Walks the reservation lines in order and takes the first owner with a
                        // non-blank email, so a second accommodation's owner is only used when the
                        // first has none.
                        if (item.Accommodatie1.Klant != null && !string.IsNullOrWhiteSpace(item.Accommodatie1.Klant.Email))
                        {
                            email = item.Accommodatie1.Klant.Email;
                            break;
                        }
                    }

                }

                // A blank address ends the task with a failure result before any layout or report
                // work, and no completion event is published.
                if (string.IsNullOrWhiteSpace(email))
                {
                    return new TaskResult()
                    {
                        success = false,
                        Message = "Geen emailadres ingevuld"
                    };
                }

                //Layout laden voor taal en doel ophalen
                var layoutTaal = _unitOfWork.ReserveringLayoutTaal.FindWhere(t =>
                    t.ReserveringLayoutID == message.Task.TaakDoel && t.TaalID == reservation.Klant.Taal)
                    .FirstOrDefault();
                // A layout is needed for the guest's language. The task's TaakDoel is matched as
                // the layout ID, and if no row matches, the task fails without mailing.
                if (layoutTaal == null)
                {
                    return new TaskResult()
                    {
                        success = false,
                        Message = "Geen layout aanwezig voor de taal van deze klant"
                    };
                }

                // The whole pipeline runs inside these nested usings. The report goes to HTML in
                // stream, the layout text is mail-merged into ms as RTF, and that RTF is loaded
                // again as the mail body.
                using (RichEditDocumentServer richEditServer = new RichEditDocumentServer())
                {
                    using (MemoryStream ms = new MemoryStream())
                    {
                        // Only the SMTP route further down sets this. The Mandrill route returns
                        // its own result.
                        bool success = false;

                        // The invoice report is built for the Factuur status with the chosen
                        // layout and the guest's language code, and it is used both for the
                        // embedded HTML and for the PDF.
                        using (XtraReport report = _beheerController.GetReport(ReserveringStatus.Factuur, layoutTaal.ReserveringLayoutID, reservation.Klant.Taal1.Code))
                        {
                            using (MemoryStream stream = new MemoryStream())
                            {
                                // These options make a single self-contained HTML file with
                                // embedded images, inline CSS and table layout, so the HTML can be
                                // dropped into the mail document as it is.
                                report.ExportOptions.Html.EmbedImagesInHTML = true;
                                report.ExportOptions.Html.ExportMode = DevExpress.XtraPrinting.HtmlExportMode.SingleFile;
                                report.ExportOptions.Html.InlineCss = true;
                                report.ExportOptions.Html.TableLayout = true;

                                report.ExportToHtml(stream);

                                //Exporteren als pdf mogelijk aangezien het report een subreport bevat die nog niet is opgelost (we kunnen deze dus niet mailen)

                                List<ReserveringMailMerge> list = new List<ReserveringMailMerge>();
                                // The mail merge data source holds exactly one record, so the
                                // merge produces one document for this reservation.
                                list.Add(new ReserveringMailMerge(reservation, _unitOfWork, _settings.GetSettingsOnline(), _settings.GetSettingsExtended()));

                                richEditServer.RtfText = layoutTaal.EmailTekst;
                                richEditServer.Options.Fields.UseCurrentCultureDateTimeFormat = true;
                                richEditServer.Options.MailMerge.DataSource = list;
                                richEditServer.Options.MailMerge.ViewMergedData = true;
                                // Merge fields with numeric masks use a comma for decimals and a
                                // dot for thousands, in the Dutch style.
                                richEditServer.Options.MailMerge.CustomSeparators.MaskDecimalSeparator = ",";
                                richEditServer.Options.MailMerge.CustomSeparators.MaskGroupSeparator = ".";

                                using (StreamReader streamreader = new StreamReader(stream))
                                {
                                    //Subreport oplossen
                                    richEditServer.Document.CalculateDocumentVariable +=
                                        delegate (object s, CalculateDocumentVariableEventArgs e) {
                                            // Any document variable named ReportHTML is replaced
                                            // by a separate document built from the exported
                                            // report HTML. Other variables fall through to the
                                            // default handling.
                                            if (e.VariableName == "ReportHTML")
                                            {
                                                RichEditDocumentServer subdocument = new RichEditDocumentServer();

                                                // ExportToHtml left the stream at its end, so it is
                                                // rewound before the HTML is read.
                                                stream.Position = 0;
                                                subdocument.HtmlText = streamreader.ReadToEnd();

                                                e.Value = subdocument;
                                                e.Handled = true;
                                            }
                                        };

                                    DevExpress.XtraRichEdit.API.Native.MailMergeOptions options = richEditServer.CreateMailMergeOptions();
                                    options.DataSource = list;
                                    // The merged result is written to ms as RTF. ms is rewound
                                    // before it is loaded into a new server that serves as the
                                    // mail body.
                                    richEditServer.MailMerge(options, ms, DocumentFormat.Rtf);

                                    RichEditDocumentServer richEditServerNew = new RichEditDocumentServer();
                                    ms.Position = 0;
                                    richEditServerNew.LoadDocument(ms, DocumentFormat.Rtf);

                                    using (MemoryStream streampdf = new MemoryStream())
                                    {
                                        //Nu rapport uitprinten
                                        if (!layoutTaal.ReserveringLayout.NoAttachment)
                                        {
                                            report.ExportToPdf(streampdf);
                                            // Rewound so that the attachment reads the PDF from
                                            // the start.
                                            streampdf.Position = 0;
                                        }

                                        //Mail verzenden
                                        var settings = _settings.GetSettingsOnline();
                                        // Tags in the subject template are filled in from the
                                        // reservation, the guest and the online settings.
                                        var onderwerp = StringReplacer.ReplaceTags(reservation, layoutTaal.EmailOnderwerp, reservation.Klant, settings);

                                        // The Mandrill route is chosen only when both a
                                        // transactional key and a mail template for this layout
                                        // are set. It sends the template with the report
                                        // placeholder and returns directly.
                                        if (!string.IsNullOrWhiteSpace(settings.MailChimpTransactionalKey) && !string.IsNullOrWhiteSpace(layoutTaal.MailTemplate))
                                        {
                                            //Opbouw bijlagen
                                            List<Attachment> attachments = new List<Attachment>();
                                            // The attachment is named after the invoice number,
                                            // for example invoice number 1234 gives "Factuur
                                            // 1234.pdf".
                                            attachments.Add(new Attachment(streampdf, $"Factuur {reservation.Factuurnummer}.pdf",
                                                "application/pdf"));
                                            await _mandrillController.Send(layoutTaal.MailTemplate, onderwerp, _beheerController.GetReportPlaceholder(), email, "", "",
                                                 attachments);

                                            return new TaskResult
                                            {
                                                success = true,
                                                Message = "Mail successvol verzonden"
                                            };
                                        }

                                        // The SMTP route uses the merged RTF document as the body
                                        // and the sender details from the online settings. It
                                        // attaches the PDF bytes, and ToArray reads them whatever
                                        // the stream position.
                                        success = _emailController.SendMail(email, onderwerp, new ExportMailMessage(richEditServerNew), settings.EmailAdres, settings.EmailNaam, settings.InNameOf, $"Factuur {reservation.Factuurnummer}.pdf", streampdf.ToArray(), "application/pdf");
                                    }
                                }
                            }
                        }

                        // The success event carries the reservation and task IDs. The returned
                        // result passes on SendMail's own outcome in success.
                        await _eventPublisher.SendAsync(TaskSendCompleted.CreateSucceeded(message.Task.ReservationId.Value.ToString(), message.Task.ID.ToString()));
                        return new TaskResult
                        {
                            success = success,
                            Message = "Mail successvol verzonden"
                        };
                    }
                    
                   
                }
            }
            catch (Exception ex)
            {
                // Any failure, including one in report generation or mailing, is logged, published
                // as a failed completion event with the exception message, and returned as an
                // unsuccessful result.
                TaskResult result = new TaskResult();
                result.success = false;
                result.Message = "Fout opgetreden: " + ex.Message;
                _logger.Error(ex.Message, ex);
                await _eventPublisher.SendAsync(TaskSendCompleted.CreateFailed(message.Task.ReservationId.Value.ToString(), message.Task.ID.ToString(), ex.Message));
                return result;
            }
        }
    }
}
