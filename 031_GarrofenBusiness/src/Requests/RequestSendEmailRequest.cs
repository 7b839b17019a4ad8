/*
 * An IRequest message for one reservation's document email: document type and optional type id,
 * identifier and status, recipient and CC addresses, a BCC-user flag, subject, RTF content, mail
 * template and attachment layout ids.
 */
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class RequestSendEmailRequest : IRequest
    {
        /// <summary>
        /// DocumentTypeID is nullable here, unlike DocumentTypeId in RequestDocumentRequest.
        /// </summary>
        public int? DocumentTypeID { get; set; }
        public DocumentType DocumentType { get; set; }
        public int ReservationID { get; set; }
        public string DocumentIdentifier { get; set; }
        public ReserveringStatus ReservationStatus { get; set; }
        public string ToEmailAddress { get; set; }
        public string CcEmailAddress { get; set; }
        public bool ShouldBccUser { get; set; }
        public string Subject { get; set; }
        public string ContentRtfText { get; set; }
        public string MailTemplate { get; set; }
        public IEnumerable<int> AttachmentLayoutIds { get; set; }
    }
}
