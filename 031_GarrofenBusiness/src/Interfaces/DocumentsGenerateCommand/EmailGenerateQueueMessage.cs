/*
 * Adds mail details to a document queue message: to and cc addresses, an optional BCC to the user,
 * a subject, a content file, attachment layout ids and a mail template.
 */
namespace Garrofen.Business.Interfaces.DocumentsGenerateCommand
{
    using System.Collections.Generic;

    public class EmailGenerateQueueMessage : DocumentGenerateQueueMessage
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
