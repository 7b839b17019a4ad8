/*
 * Declares a disposable contract for documents: requesting one, fetching it by a string
 * identifier, reading layouts, prefilling mail from a reservation and layout, and requesting an
 * email send.
 */
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Interfaces.Requests.Documents;
using System;
using System.Threading.Tasks;

namespace Garrofen.Business.Interfaces
{

    public interface IDocumentController : IDisposable 
    {
        /// <summary>
        /// Returns a Task with no result, like RequestSendEmail below.
        /// </summary>
        Task RequestDocument(RequestDocument request);

        Task<Document> GetDocument(string documentIdentifier);
        Task<DocumentLayouts> GetLayouts();
        Task<MailDto> GetEmailPrefill(int reservationId, int layoutId, DocumentType documentType);
        Task RequestSendEmail(SendEmail request);
    }
}
