/*
 * Turns queued document and email messages into dispatcher requests. Each handler logs the
 * incoming message, copies its fields into a new request object and awaits the dispatch, so any
 * failure in handling reaches the queue consumer.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.DocumentsGenerateCommand;
using Garrofen.Business.Interfaces.Requests.Documents;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using System.Threading.Tasks;

namespace Garrofen.Business.DocumentGenerateCommand
{
    public class DocumentGenerateCommand : IHandleDocumentGenerateCommand
    {
        private readonly IDispatcher _dispatcher;
        private readonly ILog _logger;

        public DocumentGenerateCommand(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
            _logger = LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// Builds a GenerateDocumentRequest from the message. GenerateType is copied only here,
        /// because the email request carries no such field.
        /// </summary>
        public async Task HandleDocument(DocumentGenerateQueueMessage message) 
        {
            _logger.Info($"Handling {typeof(DocumentGenerateQueueMessage)}", message);

            await _dispatcher.DispatchAsync(new GenerateDocumentRequest
            {
                DocumentIdentifier = message.DocumentIdentifier,
                DocumentType= message.DocumentType,
                DocumentTypeID = message.DocumentTypeID,
                GenerateType = message.GenerateType,
                ReservationID = message.ReservationID,
                ReservationStatus = message.ReservationStatus
            });
        }

        /// <summary>
        /// Builds a GenerateAndSendEmailRequest. It carries the same document and reservation
        /// fields as the document request, plus recipients, subject, template and attachment layout
        /// ids.
        /// </summary>
        public async Task HandleMail(EmailGenerateQueueMessage message)
        {
            _logger.Info($"Handling {typeof(EmailGenerateQueueMessage)}", message);

            await _dispatcher.DispatchAsync(new GenerateAndSendEmailRequest
            {
                DocumentIdentifier = message.DocumentIdentifier,
                DocumentType = message.DocumentType,
                DocumentTypeID = message.DocumentTypeID,
                ReservationID = message.ReservationID,
                ReservationStatus = message.ReservationStatus,
                ToEmailAddress = message.ToEmailAddress,
                CcEmailAddress = message.CcEmailAddress,
                ShouldBccUser = message.ShouldBccUser,
                Subject = message.Subject,
                ContentFilename = message.ContentFilename,
                MailTemplate = message.MailTemplate,
                AttachmentLayoutIds = message.AttachmentLayoutIds
            });
        }
    }
}
