/*
 * One mail about a reservation document: the document fields of GenerateDocumentRequest plus
 * recipients, subject, body and attachments, though it neither derives from it nor is a messaging
 * request.
 */
using Garrofen.Business.Interfaces.Models;
using Garrofen.Data.Models;
using System.Collections.Generic;

namespace Garrofen.Business.Interfaces.Requests.Documents
{
    public class SendEmail
    {
        public int? DocumentTypeID { get; set; }
        public DocumentType DocumentType { get; set; }
        public int ReservationID { get; set; }
        public string DocumentIdentifier { get; set; }
        public ReserveringStatus ReservationStatus { get; set; }
        public string ToEmailAddress { get; set; }
        public string CcEmailAddress { get; set; }
        public bool ShouldBccUser { get; set; }
        public string Subject { get; set; }
        /// <summary>
        /// The body travels inline as RTF text, while GenerateAndSendEmailRequest names a content
        /// file instead.
        /// </summary>
        public string ContentRtfText { get; set; }
        public string Mailtemplate { get; set; }
        public IEnumerable<int> AttachmentLayoutIds { get; set; }
    }
}
