/*
 * Declares a disposable contract for sending mail, with overloads for plain and HTML bodies,
 * attachments given as bytes with a name and media type, or content written by an
 * IExportMailMessage. It also declares IExportMailMessage itself.
 */
using System;
using System.Net.Mail;
using System.Security.Cryptography.X509Certificates;
using System.Threading.Tasks;

namespace Garrofen.Business.Interfaces
{
    public interface IEmailController : IDisposable
    {
        bool SendMail(string email, string subject, string body);
        /// <summary>
        /// inNameOf is passed next to the from address and name.
        /// </summary>
        bool SendMail(string email, string subject, string body, string bodyHtml, string @from, string fromName, bool inNameOf);
        Task<bool> SendMailAsync(string email, string subject, string body, string bodyHtml, string from, string fromName, bool inNameOf);
        bool SendMail(string email, string subject, string body, string @from, string fromName, bool inNameOf,
            string attachmentName, byte[] attachment, string attachmentMediaTypeName);
        /// <summary>
        /// Content comes from the exporter instead of a body string.
        /// </summary>
        bool SendMail(string email, string subject, IExportMailMessage exporter, string from, string fromName, bool inNameOf);
        bool SendMail(string email, string subject, IExportMailMessage exporter, string from, string fromName, bool inNameOf,
            string attachmentName, byte[] attachment, string attachmentMediaTypeName);
        
    }

    /// <summary>
    /// An exporter writes its content into the System.Net.Mail.MailMessage it is given.
    /// </summary>
    public interface IExportMailMessage
    {
        void Export(MailMessage message);
    }
}
