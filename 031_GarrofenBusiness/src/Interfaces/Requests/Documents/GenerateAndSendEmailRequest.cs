/*
 * Extends GenerateDocumentRequest with mail fields, so one request names the document to generate
 * and where to mail it; AttachmentLayoutIds lists extra layouts.
 */
using System.Collections.Generic;


namespace Garrofen.Business.Interfaces.Requests.Documents
{
    public class GenerateAndSendEmailRequest : GenerateDocumentRequest
    {
        public string ToEmailAddress { get; set; }
        public string CcEmailAddress { get; set; }
        public bool ShouldBccUser { get; set; }
        public string Subject { get; set; }

        public string ContentFilename { get; set; }
        public IEnumerable<int> AttachmentLayoutIds { get; set; }
        public string MailTemplate { get; set; }
    }
}
