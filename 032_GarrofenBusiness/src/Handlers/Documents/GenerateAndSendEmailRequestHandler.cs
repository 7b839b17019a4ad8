/*
 * Sends one email for a reservation. It reads the sender from the online settings, builds the To,
 * Cc and Bcc lists, generates the requested documents and downloads them as PDF attachments. It
 * then sends through the template controller when a transactional key and a template are both set,
 * and otherwise renders RTF content from blob storage into a MailMessage and sends that through
 * the SendGrid gateway. After a successful send it records a system message on the reservation's
 * thread. Handle owns the attachment streams and disposes them in its finally block, so both send
 * paths must finish reading them before Handle returns.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Net.Mail;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests.Documents;
using Garrofen.Business.Messaging.Services;
using Garrofen.Business.Users.Services;
using Garrofen.Data;
using Garrofen.Data.Helpers;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Gateways.Interfaces.SendGrid;
using Garrofen.Gateways.Interfaces.StorageBlob;
using Garrofen.Messaging.Interfaces;
using DevExpress.XtraRichEdit;
using ServiceStack.Logging;
using Garrofen.Shared;

namespace Garrofen.Business.Handlers.Documents
{
	public class GenerateAndSendEmailRequestHandler : IHandleAsync<GenerateAndSendEmailRequest>
	{
		private readonly IUnitOfWork _unitOfWork;
		private readonly ILog _logger;
		/// <summary>
		/// Generated PDFs are read from this container, while the RTF email bodies come from the
		/// emails container below.
		/// </summary>
		private readonly IStorageBlobGateway _documentsStorageGateway;
		private readonly IStorageBlobGateway _emailsStorageGateway;
		private readonly ISettingsController _settings;
		private readonly IDocumentHelper _documentHelper;
		private readonly ISendGridGateway _sendGridGateway;
		private readonly IMandrillController _mandrillController;
		private readonly IUserService _userService;
		private readonly ICommitUnitOfWork _committer;
		private readonly IGarrofenMessageService _messageService;
		private readonly ICreateReserveringPlaceholders _createReserveringPlaceholders;


		public GenerateAndSendEmailRequestHandler(IUnitOfWork unitOfWork, IStorageBlobGatewayProvider storageBlobGatewayprovider, ISettingsController settings, IDocumentHelper documentHelper,
			ISendGridGateway sendGridGateway, IMandrillController mandrillController, IGarrofenMessageService messageService, IUserService userService, ICommitUnitOfWork committer,
			ICreateReserveringPlaceholders createReserveringPlaceholders)
		{
			_unitOfWork = unitOfWork;
			_documentsStorageGateway = storageBlobGatewayprovider.GetBlobGateway(StorageBlobGatewayType.GeneratedDocuments);
			_emailsStorageGateway = storageBlobGatewayprovider.GetBlobGateway(StorageBlobGatewayType.Emails);
			_settings = settings;
			_documentHelper = documentHelper;
			_sendGridGateway = sendGridGateway;
			_mandrillController = mandrillController;
			_userService = userService;
			_committer = committer;
			_messageService = messageService;
			_createReserveringPlaceholders = createReserveringPlaceholders;
	
			_logger = LogManager.GetLogger(GetType());
		}

		public async Task Handle(GenerateAndSendEmailRequest message)
		{
			_logger.Info("GenerateAndSendEmailRequest", message);

			
			// The online settings give the sender address, the sender display name and the
			// in-name-of flag that SendMail uses to choose the From address.
			var instellingenOnline =  _settings.GetSettingsOnline();

			var fromEmailAddress = instellingenOnline.EmailAdres;

		

			// To always holds exactly the one requested address, unvalidated here; on the RTF path
			// an unparseable value makes the MailAddress constructor throw.
			var toEmailAddresses = new List<string>{message.ToEmailAddress};

			var ccEmailAddresses = new List<string>();

			// Cc gets an entry only when the requested address is not blank.
			if (!message.CcEmailAddress.IsNullOrEmptyOrWhiteSpace()) {
				ccEmailAddresses.Add(message.CcEmailAddress);
			}

			var bccEmailAddresses = new List<string>();

			// Bcc gets the sender address only when requested and when it passes IsValidEmail; for
			// example, ShouldBccUser true with an empty settings address leaves Bcc empty.
			if (message.ShouldBccUser && !fromEmailAddress.IsNullOrEmptyOrWhiteSpace() && IsValidEmail(fromEmailAddress))
			{
				bccEmailAddresses.Add(fromEmailAddress);
			}
			

			
			
			
			// Declared outside the try so the finally block can dispose every stream that was
			// created, even if a later download or the send throws.
			var attachmentStreams = new List<System.IO.MemoryStream>();
			
			try
			{
				var attachments = new List<Attachment>();
			
				// GetAttachmentDocumentIdentifiers generates the documents before this loop
				// queries their rows; SingleOrDefaultAsync throws if two rows share an identifier.
				foreach (var attachmentDocumentIdentifier in await GetAttachmentDocumentIdentifiers(message)) {
					var generatedDocument = await _unitOfWork.GeneratedDocument
						.AsNoTracking()
						.Where(x => x.DocumentIdentifier == attachmentDocumentIdentifier)
						.SingleOrDefaultAsync();

					
					var stream = new System.IO.MemoryStream();
					// The stream is registered before the download so it is still disposed if the
					// download fails.
					attachmentStreams.Add(stream);

					await _documentsStorageGateway.DownloadToStreamAsync(generatedDocument.FileName, stream);
					// The download leaves the position at the end, so without the rewind the
					// attachment would read zero bytes.
					stream.Position = 0;

					// Every attachment is labelled as PDF, whatever its stored file name.
					var attachment = new Attachment(stream, generatedDocument.DisplayName, "application/pdf");
					attachments.Add(attachment);
				}

				// Both the key and the template must be non-blank to use the template path; if
				// either is missing, the RTF body path is used.
				if (!string.IsNullOrWhiteSpace(instellingenOnline.MailChimpTransactionalKey) && !string.IsNullOrWhiteSpace(message.MailTemplate))
				{

					var placeholders = await _createReserveringPlaceholders.CreatePlaceholdersByIdsAsync(new List<int>()
					{
						message.ReservationID
					}, false , true, true);
					
					await _mandrillController.Send(message.MailTemplate, message.Subject,  placeholders.FirstOrDefault(), toEmailAddresses, ccEmailAddresses, bccEmailAddresses, attachments);
				}
				else
				{
					// ContentFilename is the blob path where RequestSendEmailRequestHandler
					// uploaded the RTF body.
					var contentFile = await  _emailsStorageGateway.DownloadTextAsync(message.ContentFilename);
					await SendMail(fromEmailAddress, instellingenOnline.EmailNaam, instellingenOnline.InNameOf, toEmailAddresses, ccEmailAddresses, bccEmailAddresses, message.Subject, contentFile, attachments);
				}
				// Reached only if the send did not throw, so a failed send leaves no system
				// message.
				await AddSystemMessage(message);
				
			}
			finally
			{
				foreach (var attachmentStream in attachmentStreams) {
					attachmentStream.Dispose();
				}
			}
		}
		
		/// <summary>
		/// Builds the text of a system message, adds it to the reservation's thread and commits.
		/// Any exception is logged and swallowed, so a failure to record it never fails the email
		/// that was already sent.
		/// </summary>
		private async Task AddSystemMessage(GenerateAndSendEmailRequest request)
		{
			try
			{
				var user = await _userService.GetGebruikerByUsernameAsync(request.SendByUsername);

				string message = String.Empty;

				// Letters take the LayoutBrief name; SingleAsync throws when no row exists, and
				// the catch below handles that. Other types with a layout ID take the reservation
				// layout name, and with no ID the subject is used.
				if (request.DocumentType == DocumentType.Letter)
				{
					var layoutBrief = await _unitOfWork.LayoutBrief
						.AsNoTracking()
						.Where(l => l.ID == request.DocumentTypeID)
						.SingleAsync();
					
					message = "[UserSendEmailLetter]" + layoutBrief.Naam;
				}

				else if (request.DocumentTypeID != null)
				{
					var reserveringLayout = await _unitOfWork.ReserveringLayout
						.AsNoTracking()
						.Where(x => x.ID == request.DocumentTypeID)
						.SingleOrDefaultAsync();
						
					message = "[UserSendEmailDocument]" + reserveringLayout.Naam;

				}

				else
				{
					message = "[UserSendEmailDocument]" +request.Subject;
				}


				var newMessage = new GarrofenMessage
				{
					GarrofenMessageType = GarrofenMessageType.System,
					Message = message,
					UserID = user.ID,
				};

				await _messageService.AddSystemMessageToThread(BusinessType.Reservering, request.ReservationID, newMessage);
				await _committer.CommitAsync();
			}

			catch (Exception ex)
			{
				_logger.Error(ex);
			}
		}



		private bool IsValidEmail(string email)
		{
			try
			{
				var addr = new System.Net.Mail.MailAddress(email);
				return addr.Address == email;
			}
			catch
			{
				return false;
			}
		}

		private async Task SendMail(string fromEmailAddress, string fromName, bool inNameOf, IEnumerable<string> toEmailAddresses, IEnumerable<string> ccEmailAddresses, IEnumerable<string> bccEmailAddresses, string subject, string contentRtfText, IEnumerable<Attachment> attachments)
		{
			using (var mail = new MailMessage())
			{
				// From falls back to a fixed no-reply address when the sender is blank, fails
				// IsValidEmail, or inNameOf is set; the display name is fromName in every case.
				var fromAddress 
					= string.IsNullOrWhiteSpace(fromEmailAddress) || !IsValidEmail(fromEmailAddress)
					|| inNameOf
					? "noreply@mailer.example"
					: fromEmailAddress;

				mail.From = new MailAddress(fromAddress, fromName);
				// Reply-To falls back only when the sender is blank, so replies still reach the
				// configured sender even when inNameOf replaced it in From.
				mail.ReplyToList.Add(new MailAddress(string.IsNullOrWhiteSpace(fromEmailAddress) ? "noreply@mailer.example" : fromEmailAddress, fromName));

				foreach (var toEmailAddress in toEmailAddresses)
				{
					mail.To.Add(new MailAddress(toEmailAddress));
				}

				foreach (var ccEmailAddress in ccEmailAddresses)
				{
					mail.CC.Add(new MailAddress(ccEmailAddress));
				}

				foreach (var bccEmailAddress in bccEmailAddresses)
				{
					mail.Bcc.Add(new MailAddress(bccEmailAddress));
				}

				mail.Subject = subject;

				foreach (var attachment in attachments) {
					// Forces each file to be presented as a separate attachment rather than inline
					// content.
					attachment.ContentDisposition.DispositionType = "attachment";
					mail.Attachments.Add(attachment);
				}

				// The body is cleared because the exporter below writes the rendered RTF content
				// into the message.
				mail.Body = null;

				using (var richEditServer = new RichEditDocumentServer())
				{
					richEditServer.RtfText = contentRtfText;
					// Date fields use the current culture, and mail-merge number masks use a comma
					// for decimals and a dot for grouping, so 1234.5 renders as 1.234,5.
					richEditServer.Options.Fields.UseCurrentCultureDateTimeFormat = true;
					richEditServer.Options.MailMerge.CustomSeparators.MaskDecimalSeparator = ",";
					richEditServer.Options.MailMerge.CustomSeparators.MaskGroupSeparator = ".";
					var exporter = new ExportMailMessage(richEditServer);
					exporter.Export(mail);
				

				// The send runs inside the rich-edit using block, and MailMessage disposal follows
				// it; the attachments are disposed along with the message.
				await _sendGridGateway.SendMailAsync(mail);
						

				}
			}
		}

		/// <summary>
		/// Returns identifiers in order: the main document first, then one per extra layout. For
		/// example, a non-letter layout 5 with attachments enabled and AttachmentLayoutIds [7, 9]
		/// yields the request's identifier plus two new GUIDs.
		/// </summary>
		private async Task<IEnumerable<string>> GetAttachmentDocumentIdentifiers(GenerateAndSendEmailRequest message)
		{
			var type = BusinessType.Reservering;
			var attachmentDocumentIdentifiers = new List<string>();

			if (message.DocumentTypeID != null)
			{
				if (message.DocumentType == DocumentType.Letter)
				{
					await _documentHelper.GenerateBrief(message, type);
					attachmentDocumentIdentifiers.Add(message.DocumentIdentifier);
				}
				else
				{
					// FirstOrDefaultAsync yields false when the layout row is missing, so a
					// missing layout is treated as needing an attachment.
					var isNoAttachment = await _unitOfWork.ReserveringLayout
						.AsNoTracking()
						.Where(x => x.ID == message.DocumentTypeID)
						.Select(x => x.NoAttachment)
						.FirstOrDefaultAsync();

					if (!isNoAttachment)
					{
						await _documentHelper.GenerateDocument(message, type);
						attachmentDocumentIdentifiers.Add(message.DocumentIdentifier);
					}
				}
			}

			if (message.AttachmentLayoutIds != null)
			{
				foreach (var attachmentLayoutId in message.AttachmentLayoutIds) {
					// Each extra layout is generated as a not-stored letter under a fresh GUID,
					// for the request's reservation and status.
					var requestModel = new GenerateDocumentRequest {
						DocumentIdentifier = Guid.NewGuid().ToString(),
						DocumentType = DocumentType.Letter,
						DocumentTypeID = attachmentLayoutId,
						GenerateType = DocumentGenerateType.NotStored,
						ReservationID = message.ReservationID,
						ReservationStatus = message.ReservationStatus,
					};

					// The identifier is added before generation, but an exception from
					// GenerateBrief ends the whole handler anyway.
					attachmentDocumentIdentifiers.Add(requestModel.DocumentIdentifier);

					await _documentHelper.GenerateBrief(requestModel, type);
				}
			}

			return attachmentDocumentIdentifiers;
		}
	}
}
