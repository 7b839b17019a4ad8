/*
 * Sends a System.Net.Mail message through SendGrid, blocking or asynchronously.
 */
using System.Net.Mail;
using System.Threading.Tasks;

namespace Garrofen.Gateways.Interfaces.SendGrid
{
    public interface ISendGridGateway
    {
        void SendMail(MailMessage mail);
        Task SendMailAsync(MailMessage mail);
    }
}
