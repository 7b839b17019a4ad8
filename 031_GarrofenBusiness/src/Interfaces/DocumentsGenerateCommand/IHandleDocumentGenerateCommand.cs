/*
 * Handles queued generation messages, with one method for documents and one for e-mails.
 */
using System.Threading.Tasks;

namespace Garrofen.Business.Interfaces.DocumentsGenerateCommand
{
    public interface IHandleDocumentGenerateCommand
    {
        Task HandleDocument(DocumentGenerateQueueMessage message);
        Task HandleMail(EmailGenerateQueueMessage message);
    }
}
