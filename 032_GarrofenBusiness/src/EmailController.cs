/*
 * Builds System.Net.Mail messages and hands them to the SendGrid gateway, with one public overload
 * per way of filling the body. Every overload sets the sender and reply-to the same way, splits
 * the recipient string on semicolons into To addresses and clears Body so content travels only as
 * alternate views or attachments. Each then sends inside the using blocks that own those views and
 * streams. An exception while building or sending is logged and turned into a false return, except
 * that the attachment and exporter overloads swallow SmtpException from the gateway and still
 * return true.
 */
using System;
using System.IO;
using System.Net.Mail;
using System.Net.Mime;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Gateways.Interfaces.SendGrid;
using ILog = ServiceStack.Logging.ILog;
using LogManager = ServiceStack.Logging.LogManager;

namespace Garrofen.Business
{
    public class EmailController : IEmailController
    {
        /// <summary>
        /// Every send goes through this gateway; if it is null, the resulting
        /// NullReferenceException reaches the method's outer catch and the call returns false.
        /// </summary>
        private readonly ISendGridGateway _sendGridGateway;
        private readonly ILog _logger;

        /// <summary>
        /// The controller holds nothing it must release, so Dispose does nothing and the gateway is
        /// left alone.
        /// </summary>
        public void Dispose()
        {
        }

        public EmailController(ISendGridGateway sendGridGateway)
        {
            _sendGridGateway = sendGridGateway;
            _logger = LogManager.GetLogger("EmailController");
        }

        /// <summary>
        /// Binds to the seven-argument overload with bodyHtml null, from and fromName empty and
        /// inNameOf false, so the text is sent as plain text from the noreply address with an empty
        /// display name, and replies go to that same address.
        /// </summary>
        public bool SendMail(string email, string subject, string body)
        {
            return SendMail(email, subject, body, null, string.Empty, string.Empty, false);
        }

        /// <summary>
        /// Sends a text body plus one inline attachment built from the given bytes; attachment must
        /// not be null, because new MemoryStream(null) throws and the outer catch turns that into
        /// false.
        /// </summary>
        public bool SendMail(string email, string subject, string body, string from, string fromName, bool inNameOf, string attachmentName, byte[] attachment, string attachmentMediaTypeName)
        {
            try
            {
                using (var mail = new MailMessage())
                {
                    // With inNameOf the visible sender is always the noreply address carrying the
                    // caller's display name, while replies go to the caller's address; without it
                    // the caller's address, or noreply when from is blank, is both sender and
                    // reply-to.
                    if (inNameOf)
                    {
                        mail.From = new MailAddress("noreply@reservations.example", fromName);
                        mail.ReplyToList.Add(new MailAddress(string.IsNullOrWhiteSpace(from) ? "noreply@reservations.example" : from, fromName));
                    }
                    else
                    {
                        mail.From = new MailAddress(string.IsNullOrWhiteSpace(from) ? "noreply@reservations.example" : from, fromName);
                        mail.ReplyToList.Add(new MailAddress(string.IsNullOrWhiteSpace(from) ? "noreply@reservations.example" : from, fromName));
                    }

                    // Recipients are split on ';' without trimming or dropping empty entries:
                    // "a;b" gives two To entries, but a trailing ';' leaves an empty string whose
                    // MailAddress constructor throws, so nothing is sent and the call returns
                    // false.
                    var temp = email.Split(';');

                    foreach (var e in temp)
                        mail.To.Add(new MailAddress(e));
                    mail.Subject = subject;

                    // Body is cleared so the message content comes only from the alternate view
                    // and attachment added below.
                    mail.Body = null;
                    // The view and the attachment stream must stay open until the gateway call
                    // returns, which is why the send sits inside these using blocks; disposing
                    // them first would leave the message with unreadable content.
                    using (var plainView = AlternateView.CreateAlternateViewFromString(body, null, "text/plain"))
                    {
                        mail.AlternateViews.Add(plainView);

                        using (var stream = new MemoryStream(attachment))
                        using (var at = new Attachment(stream, attachmentName, attachmentMediaTypeName))
                        {
                            // The attachment is marked inline, and attachmentName is used both as
                            // the content-type name given to the constructor and as the
                            // disposition file name.
                            at.ContentDisposition.Inline = true;
                            at.ContentDisposition.FileName = attachmentName;
                            mail.Attachments.Add(at);

                            // An SmtpException from the gateway is swallowed, so this overload
                            // still reaches return true; any other exception falls through to the
                            // outer catch.
                            try
                            {
                                _sendGridGateway.SendMail(mail);                                
                            }
                            catch (SmtpException)
                            {
                                //Just ignore this and continue.
                            }
                        }
                    }
                }

                return true;
            }
            catch (Exception e)
            {
                // Failures are only logged together with the exception and reported through the
                // false return; nothing is rethrown.
                _logger.Error("Send mail failed", e);
                return false;
            }
        }

        /// <summary>
        /// Follows the same flow as the attachment overload above, but the exporter fills the
        /// message content instead of a plain-text view.
        /// </summary>
        public bool SendMail(string email, string subject, IExportMailMessage exporter, string from, string fromName, bool inNameOf, string attachmentName, byte[] attachment, string attachmentMediaTypeName)
        {
            try
            {
                using (var mail = new MailMessage())
                {
                    if (inNameOf)
                    {
                        mail.From = new MailAddress("noreply@reservations.example", fromName);
                        mail.ReplyToList.Add(new MailAddress(string.IsNullOrWhiteSpace(from) ? "noreply@reservations.example" : from, fromName));
                    }
                    else
                    {
                        mail.From = new MailAddress(string.IsNullOrWhiteSpace(from) ? "noreply@reservations.example" : from, fromName);
                        mail.ReplyToList.Add(new MailAddress(string.IsNullOrWhiteSpace(from) ? "noreply@reservations.example" : from, fromName));
                    }

                    var temp = email.Split(';');

                    foreach (var e in temp)
                        mail.To.Add(new MailAddress(e));

                    mail.Subject = subject;

                    mail.Body = null;
                    using (var stream = new MemoryStream(attachment))
                    using (var at = new Attachment(stream, attachmentName, attachmentMediaTypeName))
                    {
                        at.ContentDisposition.Inline = true;
                        at.ContentDisposition.FileName = attachmentName;
                        mail.Attachments.Add(at);

                        // Export runs after the addresses, subject and attachment are set and
                        // before the gateway sees the message, and it stays inside the using block
                        // so the attachment stream is still open.
                        exporter.Export(mail);

                        try
                        {
                            _sendGridGateway.SendMail(mail);                            
                        }
                        catch (SmtpException)
                        {
                            //Just ignore this and continue.
                        }
                    }
                }

                return true;
            }
            catch (Exception e)
            {
                _logger.Error("Send mail failed", e);
                return false;
            }
        }

        /// <summary>
        /// Has no attachment and so no stream to keep open: the exporter gets the addressed message
        /// with Body cleared, and the message is then sent with SmtpException swallowed as above.
        /// </summary>
        public bool SendMail(string email, string subject, IExportMailMessage exporter, string from, string fromName, bool inNameOf)
        {
            try
            {
                using (var mail = new MailMessage())
                {
                    if (inNameOf)
                    {
                        mail.From = new MailAddress("noreply@reservations.example", fromName);
                        mail.ReplyToList.Add(new MailAddress(string.IsNullOrWhiteSpace(from) ? "noreply@reservations.example" : from, fromName));
                    }
                    else
                    {
                        mail.From = new MailAddress(string.IsNullOrWhiteSpace(from) ? "noreply@reservations.example" : from, fromName);
                        mail.ReplyToList.Add(new MailAddress(string.IsNullOrWhiteSpace(from) ? "noreply@reservations.example" : from, fromName));
                    }

                    var temp = email.Split(';');

                    foreach (var e in temp)
                        mail.To.Add(new MailAddress(e));

                    mail.Subject = subject;

                    mail.Body = null;

                    exporter.Export(mail);

                    try
                    {
                        _sendGridGateway.SendMail(mail);                        
                    }
                    catch (SmtpException)
                    {
                        //Just ignore this and continue.
                    }
                }

                return true;
            }
            catch (Exception e)
            {
                _logger.Error("Send mail failed", e);
                return false;
            }
        }

        /// <summary>
        /// Is used to send mail to multiple email adresses by using a ";" to seperate them.
        /// </summary>
        public bool SendMail(string to, string subject, string body, string bodyHtml, string from, string fromName, bool inNameOf)
        {
            try
            {
                using (var mail = new MailMessage())
                {
                    if (inNameOf)
                    {
                        mail.From = new MailAddress("noreply@reservations.example", fromName);
                        mail.ReplyToList.Add(new MailAddress(string.IsNullOrWhiteSpace(from) ? "noreply@reservations.example" : from, fromName));                        
                    }
                    else
                    {
                        mail.From = new MailAddress(string.IsNullOrWhiteSpace(from) ? "noreply@reservations.example" : from, fromName);
                        mail.ReplyToList.Add(new MailAddress(string.IsNullOrWhiteSpace(from) ? "noreply@reservations.example" : from, fromName));
                    }

                    var temp = to.Split(';');

                    foreach (var e in temp)
                        mail.To.Add(new MailAddress(e));
                    mail.Subject = subject;

                    mail.Body = null;
                 
                    // The HTML body takes precedence whenever it contains non-whitespace text, and
                    // body is then ignored, so exactly one view is added; here SmtpException is
                    // not caught separately, so an SMTP failure from the gateway returns false.
                    if (!string.IsNullOrWhiteSpace(bodyHtml))
                    {
                        using (var plainView = AlternateView.CreateAlternateViewFromString(bodyHtml, null, "text/html"))
                        {
                            mail.AlternateViews.Add(plainView);
                            _sendGridGateway.SendMail(mail);
                        }
                    }
                    else
                    {
                        using (var plainView = AlternateView.CreateAlternateViewFromString(body, null, "text/plain"))
                        {
                            mail.AlternateViews.Add(plainView);
                            _sendGridGateway.SendMail(mail);
                        }
                    }
                }

                return true;
            }
            catch (Exception e)
            {
                _logger.Error("Send mail failed", e);
                return false;
            }
        }

        /// <summary>
        /// Is used to send mail to multiple email adresses by using a ";" to seperate them.
        /// </summary>
        public async Task<bool> SendMailAsync(string to, string subject, string body, string bodyHtml, string from, string fromName, bool inNameOf)
        {
            try
            {
                using (var mail = new MailMessage())
                {
                    if (inNameOf)
                    {
                        mail.From = new MailAddress("noreply@reservations.example", fromName);
                        mail.ReplyToList.Add(new MailAddress(string.IsNullOrWhiteSpace(from) ? "noreply@reservations.example" : from, fromName));
                    }
                    else
                    {
                        mail.From = new MailAddress(string.IsNullOrWhiteSpace(from) ? "noreply@reservations.example" : from, fromName);
                        mail.ReplyToList.Add(new MailAddress(string.IsNullOrWhiteSpace(from) ? "noreply@reservations.example" : from, fromName));
                    }

                    var temp = to.Split(';');

                    foreach (var e in temp)
                        mail.To.Add(new MailAddress(e));
                    mail.Subject = subject;

                    mail.Body = null;

                    // Chooses the view the same way as the synchronous overload, but only the
                    // plain-text branch awaits the gateway's SendMailAsync; the HTML branch calls
                    // the synchronous SendMail, so that path finishes without ever awaiting.
                    if (!string.IsNullOrWhiteSpace(bodyHtml))
                    {
                        using (var plainView = AlternateView.CreateAlternateViewFromString(bodyHtml, null, "text/html"))
                        {
                            mail.AlternateViews.Add(plainView);
                            _sendGridGateway.SendMail(mail);
                        }
                    }
                    else
                    {
                        using (var plainview = AlternateView.CreateAlternateViewFromString(body, null, "text/plain"))
                        {
                            mail.AlternateViews.Add(plainview);
                            // Awaiting inside the using block keeps the view undisposed until the
                            // asynchronous send has completed.
                            await _sendGridGateway.SendMailAsync(mail);
                        }
                    }
                }

                return true;
            }
            catch (Exception e)
            {
                _logger.Error("Send mail failed", e);
                return false;
            }
        }
    }
}
