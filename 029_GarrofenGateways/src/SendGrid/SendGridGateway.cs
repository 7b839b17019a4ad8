/*
 * Sends mail over SMTP with the host and credentials read from configuration on every call. Each
 * send builds, uses and disposes its own client on port 587 with TLS. The async and sync methods
 * do the same setup and differ only in how the send is performed.
 */
using System;
using System.Net;
using System.Net.Mail;
using System.Security;
using System.Threading.Tasks;
using Garrofen.Gateways.Interfaces.SendGrid;
using Microsoft.Extensions.Configuration;

namespace Garrofen.Gateways.SendGrid
{
    public class SendGridGateway : ISendGridGateway
    {
        private readonly IConfiguration _configuration;
        public SendGridGateway(IConfiguration configuration)
        {
            _configuration = configuration;
        }
        public async Task SendMailAsync(MailMessage mail)
        {
            // The await sits inside the using block, so the client is disposed only after the send
            // has completed.
            using (SmtpClient smtpClient = new SmtpClient(_configuration["SendGridSmtpHost"]))
            {
                string user = _configuration["SendGridSmtpUsername"];
                string password = _configuration["SendGridSmtpPassword"];

                smtpClient.Port = 587;              
                smtpClient.EnableSsl = true;
                smtpClient.Credentials = new NetworkCredential(user, password);

                await smtpClient.SendMailAsync(mail);
            }
        }

        public void SendMail(MailMessage mail)
        {
            // Configuration values are read on each call, so a changed host or password applies to
            // the next message without rebuilding the gateway.
            using (SmtpClient smtpClient = new SmtpClient(_configuration["SendGridSmtpHost"]))
            {
                string user = _configuration["SendGridSmtpUsername"];
                string password = _configuration["SendGridSmtpPassword"];

                smtpClient.Port = 587;              
                smtpClient.EnableSsl = true;
                smtpClient.Credentials = new NetworkCredential(user, password);

                smtpClient.Send(mail);  
            }
        }
    }
}
