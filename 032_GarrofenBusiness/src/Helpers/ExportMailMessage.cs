/*
 * Wraps a rich-edit document server so that each Export call writes its content into the given
 * mail message through RichEditMailMessageExporter.
 */
using Garrofen.Business.Interfaces;
using DevExpress.XtraRichEdit;
using System.Net.Mail;

namespace Garrofen.Business.Helpers
{
    public class ExportMailMessage : IExportMailMessage
    {
        private RichEditDocumentServer _server;

        public ExportMailMessage(RichEditDocumentServer server)
        {
            _server = server;
        }

        public void Export(MailMessage message)
        {
            var ex = new Garrofen.ReserveringsProgramma.RichEditMailMessageExporter(_server, message);
            ex.Export();
        }
    }
}
