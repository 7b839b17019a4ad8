/*
 * Sends a letter e-mail for the reservation named in a task. It loads the letter layout the task
 * targets, prepares the reservation and resolves the recipient token. It then picks the letter in
 * the customer's language and fills tags in the subject. With a transactional mail key and a
 * template it sends through the Mandrill controller. Otherwise it mail-merges the RTF letter with
 * the reservation data, sends it through the e-mail controller and publishes a completion event.
 * Any exception is logged, a failure event is published and a failure result is returned.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Events;
using Garrofen.Events.Reservations;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using Garrofen.ReserveringsProgramma;
using DevExpress.XtraPrinting;
using DevExpress.XtraReports.UI;
using DevExpress.XtraRichEdit.API.Native;
using DevExpress.XtraRichEdit;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.IO;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Helpers
{
    public class SendBriefRequestHandler : IHandleAsync<SendBriefRequest, TaskResult>
    {
        private IUnitOfWork _unitOfWork;
        private readonly ILog _logger;
        private readonly IReserveringBeheerController _beheerController;
        private readonly IEmailController _emailController;
        private readonly ISettingsController _settings;
        private readonly IMandrillController _mandrillController;
        private IDocumentHelper _documentHelper;
        private readonly IPublishEvent _eventPublisher;
        public SendBriefRequestHandler( IUnitOfWork unitOfWork, IReserveringBeheerController beheerController, IEmailController emailController, IDocumentHelper documentHelper, IPublishEvent eventPublisher, ISettingsController settings, IMandrillController mandrillController )
        {
            _documentHelper = documentHelper;
            _unitOfWork = unitOfWork;
            _beheerController = beheerController;
            _emailController = emailController;
            _settings = settings;
            _mandrillController = mandrillController;
            _eventPublisher = eventPublisher;
            // The logger is named after the runtime type, so subclasses log under their own name.
            _logger = LogManager.GetLogger(GetType());
        }

        public async Task<TaskResult> Handle( SendBriefRequest message )
        {
            TaskResult result = null;
            try
            {
                // SingleAsync throws when no layout, or more than one, has the task's target ID;
                // the catch below turns that into a failed result.
                var layout = await _unitOfWork.LayoutBrief
                    .IncludeOptimized(l => l.LayoutBriefTalen)
                    .Where(l => l.ID == message.Task.TaakDoel)
                    .SingleAsync();
                var reservation = _documentHelper.PrepareReservation( message.Task.ReservationId.Value );

                // The task's target value is either a literal address or one of three tokens
                // resolved against the reservation.
                string emailaddress = message.Task.TaakDoelWaarde;
                // [GastEmail] gives the guest's address, and [FactuurEmail] gives the invoice
                // customer's, falling back to the guest. [EigenaarEmail] gives the first
                // accommodation owner with a non-blank address, in reservation line order.
                if ( emailaddress == "[GastEmail]" )
                    emailaddress = reservation.Klant.Email;
                else if ( emailaddress == "[FactuurEmail]" )
                    emailaddress = ( reservation.FactuurKlant ?? reservation.Klant ).Email;
                else if ( emailaddress == "[EigenaarEmail]" )
                {
                    foreach ( ReserveringRegel rr in reservation.ReserveringRegel )
                    {
                        if (rr.Accommodatie1.Klant != null && !string.IsNullOrWhiteSpace( rr.Accommodatie1.Klant.Email ) )
                        {
                            emailaddress = rr.Accommodatie1.Klant.Email;
                            break;
                        }
                    }
                }
                // Falls back to the layout's first language version when none matches the
                // customer's language. First throws if the layout has no language versions at all.
                var brief = layout.LayoutBriefTalen.Where( t => t.TaalID == reservation.Klant.Taal ).FirstOrDefault();
                if (brief == null )
                {
                    brief = layout.LayoutBriefTalen.First();
                }

                // Settings are read once and reused for tag replacement and for the sender fields
                // below.
                var settingsOnline = _settings.GetSettingsOnline();
                var onderwerp = StringReplacer.ReplaceTags(reservation, brief.Onderwerp, reservation.Klant, settingsOnline );

		        // Both the transactional key and the letter's template must be non-blank to take
		        // this branch. It returns success straight after sending, without publishing a
		        // TaskSendCompleted event.
		        if ( !string.IsNullOrWhiteSpace( settingsOnline.MailChimpTransactionalKey ) && !string.IsNullOrWhiteSpace( brief.MailTemplate ) )
                {
                    // The report placeholder from the management controller supplies the template
                    // data, and no attachments are sent.
                    await _mandrillController.Send( brief.MailTemplate, onderwerp, _beheerController.GetReportPlaceholder(), emailaddress, "", "", new List<System.Net.Mail.Attachment>() );
                    return new TaskResult() { success = true, Message = "Mail successvol verzonden" };
                }
                else
                {
                    using RichEditDocumentServer richEditServer = new();
                    //Get your list of objects for the merge source
                    var list = new List<ReserveringMailMerge>();
                    // The merge source holds one record, so the merge yields exactly one letter.
                    list.Add( new ReserveringMailMerge( reservation, _unitOfWork, _settings.GetSettingsOnline(), _settings.GetSettingsExtended() ) );
                    //Set the RTF content of the RichEditControl
                    richEditServer.RtfText = brief.Brief;

                    //Set a few key settings
                    richEditServer.Options.Fields.UseCurrentCultureDateTimeFormat = true;
                    // The data source is set both on the server options and on the merge options
                    // created below.
                    richEditServer.Options.MailMerge.DataSource = list;
                    richEditServer.Options.MailMerge.ViewMergedData = true;
                    // These separators make masked numbers use a decimal comma and a dot for
                    // grouping. For example, a #,##0.00 mask shows 1234.5 as 1.234,50.
                    richEditServer.Options.MailMerge.CustomSeparators.MaskDecimalSeparator = ",";
                    richEditServer.Options.MailMerge.CustomSeparators.MaskGroupSeparator = ".";
                    //Create the MailMergeOptions object
                    var mailMergeOptions = richEditServer.CreateMailMergeOptions();
                    mailMergeOptions.DataSource = list;
                    using MemoryStream ms = new();

                    // The merged letter is written to ms as RTF, leaving the stream position at
                    // its end.
                    richEditServer.MailMerge( mailMergeOptions, ms, DevExpress.XtraRichEdit.DocumentFormat.Rtf );

                    RichEditDocumentServer mergeDocument = new RichEditDocumentServer();
                    // The stream must be rewound, or LoadDocument would read nothing.
                    ms.Position = 0;
                    mergeDocument.LoadDocument( ms, DevExpress.XtraRichEdit.DocumentFormat.Rtf );

                    // The result's success mirrors SendMail's return value, while the message text
                    // stays the same either way.
                    bool success = _emailController.SendMail( emailaddress, onderwerp, new ExportMailMessage( mergeDocument ), settingsOnline.EmailAdres, settingsOnline.EmailNaam, settingsOnline.InNameOf );
                    result = new TaskResult() { success = success, Message = "Mail successvol verzonden" };
                    // This event is published whether SendMail returned true or false.
                    await _eventPublisher.SendAsync( Events.Reservations.TaskSendCompleted.CreateSucceeded( message.Task.ReservationId.Value.ToString(), message.Task.ID.ToString() ) );
                    return result;
                }
                }
            catch ( Exception ex )
            {
                // The exception message is prefixed so the task result carries a readable cause.
                result = new TaskResult() { success = false, Message = "Fout opgetreden: " + ex.Message };
                _logger.Error( ex.Message, ex );
                await _eventPublisher.SendAsync( TaskSendCompleted.CreateFailed( message.Task.ReservationId.Value.ToString(), message.Task.ID.ToString(), ex.Message ) );
                return result;
            }
        }
    }
}
