/*
 * Converts document and e-mail requests from the business interface models into dispatcher
 * requests and awaits them, returning nothing, the dispatcher's result, or a reduced copy of it.
 * Field values are copied across one by one with no checks. No state is kept besides the
 * dispatcher, which Dispose releases.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Messaging.Interfaces;
using System.Threading.Tasks;

namespace Garrofen.Business
{
    public class DocumentController : BusinessController, IDocumentController
    {
        private readonly IDispatcher _dispatcher;

        public DocumentController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }

        public async Task<Interfaces.Models.Document> GetDocument(string documentIdentifier)
        {
            // Only DisplayName and Url are copied into the returned Document; if the dispatcher
            // yields null, reading result throws a NullReferenceException.
            var result = await _dispatcher.DispatchWithResultAsync(new GetDocumentRequest { DocumentIdentifier = documentIdentifier });

            return new Interfaces.Models.Document
            {
                DisplayName = result.DisplayName,
                Url = result.Url
            };
        }

        public async Task RequestDocument(Interfaces.Requests.Documents.RequestDocument request)
        {
            // Copies the identifier, type, generation and reservation fields onto a new
            // RequestDocumentRequest; nothing is returned to the caller.
            await _dispatcher.DispatchAsync(
                new RequestDocumentRequest
                {
                    DocumentIdentifier = request.DocumentIdentifier,
                    DocumentType = request.DocumentType,
                    DocumentTypeId = request.DocumentTypeId,
                    GenerateType = request.GenerateType,
                    ReservationId = request.ReservationId,
                    ReservationStatus = request.ReservationStatus
                }
            );
        }

        public async Task<Interfaces.Models.DocumentLayouts> GetLayouts()
        {
            // The layouts come back exactly as the dispatcher returns them.
            var result = await _dispatcher.DispatchWithResultAsync(new GetDocumentLayoutsRequest());

            return result;
        }

        public async Task<Interfaces.Models.MailDto> GetEmailPrefill(int reservationId, int layoutId, Interfaces.Models.DocumentType documentType)
        {
            // Reservation, layout and document type are sent unchanged, and the MailDto result is
            // passed straight through.
            var result = await _dispatcher.DispatchWithResultAsync(new GetEmailPrefillRequest
            {
                ReservationId = reservationId,
                LayoutId = layoutId,
                DocumentType = documentType
            });

            return result;
        }

        public async Task RequestSendEmail(Interfaces.Requests.Documents.SendEmail request)
        {
            // The source property Mailtemplate maps to MailTemplate. Any property added to
            // SendEmail must also be copied here, or it never reaches the dispatcher.
            await _dispatcher.DispatchAsync(
                new RequestSendEmailRequest
                {
                    DocumentTypeID = request.DocumentTypeID,
                    DocumentType = request.DocumentType,
                    ReservationID = request.ReservationID,
                    DocumentIdentifier = request.DocumentIdentifier,
                    ReservationStatus = request.ReservationStatus,
                    ToEmailAddress = request.ToEmailAddress,
                    CcEmailAddress = request.CcEmailAddress,
                    ShouldBccUser = request.ShouldBccUser,
                    Subject = request.Subject,
                    ContentRtfText = request.ContentRtfText,
                    MailTemplate = request.Mailtemplate,
                    AttachmentLayoutIds = request.AttachmentLayoutIds
                }
            );
        }
    }
}
