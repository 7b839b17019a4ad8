/*
 * Sends mail synchronously over SMTP to a fixed host on port 587 with TLS and fixed credentials,
 * using a new client for each message and disposing it after the send.
 */
using Garrofen.Gateways.Interfaces.SendGrid;
using System;
using System.Net;
using System.Net.Mail;
using System.Threading.Tasks;

namespace Garrofen.Gateways.SendGrid
{
    public class NullSendGridGateway : ISendGridGateway
    {
        public async Task SendMailAsync(MailMessage mail)
        {
            // Awaiting a completed task does not yield, so the whole SMTP exchange runs
            // synchronously on the caller's thread.
            await Task.CompletedTask;
            SendMail(mail);
        }

        public void SendMail(MailMessage mail)
        {
            using (SmtpClient smtpClient = new SmtpClient("smtp.mailtrap.io"))
            {
                smtpClient.Port = 587;
                smtpClient.EnableSsl = true;
                smtpClient.Credentials = new NetworkCredential("MAILTRAP_USERNAME", "MAILTRAP_PASSWORD");
                smtpClient.Send(mail);
            }
        }
    }
}
