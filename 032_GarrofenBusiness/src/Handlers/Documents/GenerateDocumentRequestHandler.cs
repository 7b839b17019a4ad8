/*
 * Handles a document-generation request for the reservations business type. The document helper
 * produces either a letter or a general document. Only for manual generation, a system message
 * naming the used layout is then posted to the reservation's message thread and committed. Finally
 * each configured webhook base URL is requested with the document identifier appended.
 */
using System;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Interfaces.Requests.Documents;
using Garrofen.Business.Messaging.Services;
using Garrofen.Business.Users.Services;
using Garrofen.Data.Helpers;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Microsoft.Extensions.Configuration;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers.Documents
{
    public class GenerateDocumentRequestHandler : IHandleAsync<GenerateDocumentRequest>
    {
        private readonly ILog _logger;
        private readonly IDocumentHelper _documentHelper;
        private readonly IGarrofenMessageService _messageService;
        private readonly IConfiguration _configuration;
        private readonly IUnitOfWork _unitOfWork;
        private readonly IUserService _userService;
        private readonly ICommitUnitOfWork _committer;
        /// <summary>
        /// Obtained once in the constructor as the WebAPIClient type and reused for every webhook
        /// call.
        /// </summary>
        private readonly System.Net.Http.HttpClient _httpClient;

        public GenerateDocumentRequestHandler(IDocumentHelper documentHelper, IGarrofenMessageService messageService,
            IUnitOfWork unitOfWork, IUserService userService, ICommitUnitOfWork committer,
            IProvideHttpClient httpClient, IConfiguration configuration)
        {
            _httpClient = httpClient.GetClient(HttpClientType.WebAPIClient);
            _unitOfWork = unitOfWork;
            _configuration = configuration;
            _documentHelper = documentHelper;
            _userService = userService;
            _committer = committer;
            _messageService = messageService;
            _logger = LogManager.GetLogger(GetType());
        }

        public async Task Handle(GenerateDocumentRequest message)
        {
            // Both generation paths use this reservations business type, and the system message
            // thread is keyed on it too.
            const BusinessType businessType = BusinessType.Reserveringen;
            if (message.DocumentType == DocumentType.Brief)
            {
                await _documentHelper.GenerateBrief(message, businessType);
            }
            else
            {
                await _documentHelper.GenerateDocument(message, businessType);
            }

            // Other generate types skip the system message and go straight to the webhooks.
            if (message.GenerateType == DocumentGenerateType.ManualGenerate)
            {
                await AddSystemMessage(message);
            }

            CallWebhooks(message);
        }

        private async Task AddSystemMessage(GenerateDocumentRequest request)
        {
            // The sender's user record supplies the ID recorded as the message author.
            var user = await _userService.GetGebruikerByUsernameAsync(request.SendByUsername);
            var documentName = string.Empty;
            if (request.DocumentType == DocumentType.Brief)
            {
                // SingleAsync throws when no layout or more than one layout has this ID, so no
                // message is added. AsNoTracking keeps this read-only lookup out of change
                // tracking.
                var layoutBrief = await _unitOfWork.LayoutBrief.AsNoTracking().Where(l => l.ID == request.DocumentTypeID).SingleAsync();
                // The bracketed prefix tells letter messages from document messages; a letter
                // layout named X yields "[UserPrintedLetter]X".
                documentName = "[UserPrintedLetter]" + layoutBrief.Naam;
            }
            else
            {
                var reserveringLayout = await _unitOfWork.ReserveringLayout.AsNoTracking().Where(x => x.ID == request.DocumentTypeID).SingleAsync();
                documentName = "[UserPrintedDocument]" + reserveringLayout.Naam;
            }

            var systemMessage = new GarrofenMessage()
            {
                GarrofenMessageType = GarrofenMessageType.System,
                Message = documentName,
                UserID = user.ID
            };
            await _messageService.AddSystemMessageToThread(BusinessType.Reserveringen, request.ReservationID,
                systemMessage);
            // The commit comes after the message is added to the thread, so the added message is
            // saved by it.
            await _committer.CommitAsync();
        }

        private void CallWebhooks(GenerateDocumentRequest message)
        {
            // The setting holds comma-separated base URLs, and the identifier is appended with no
            // separator: bases A and B with identifier 42 give A42 and B42.
            var webhooks = _configuration["WebAPIWebhookUrl"].Split(',');
            foreach (var baseWebhook in webhooks)
            {
                var webhookUrl = baseWebhook + message.DocumentIdentifier;
                try
                {
                    _httpClient.GetAsync(webhookUrl);
                }
                catch (Exception ex)
                {
                    // A failure is only logged as a warning, and the loop continues with the next
                    // webhook.
                    _logger.Warn("Calling webhook failed: " + webhookUrl, ex);
                }
            }
        }
    }
}
