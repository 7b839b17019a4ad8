/*
 * Send request for a Mandrill template with placeholder data, recipients, subject and
 * System.Net.Mail attachments; the reply is a bool.
 */
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;
using System.Net.Mail;

namespace Garrofen.Business.Interfaces.Requests.Mandrill
{
    public class MandrillSendRequest : IRespondWith<bool>
    {
        /// <summary>
        /// SendTo, Cc and Bcc start as empty lists so callers can Add directly; Attachments is not
        /// set here and stays null until assigned.
        /// </summary>
        public MandrillSendRequest()
        {
            SendTo = new List<string>();
            Cc = new List<string>();
            Bcc = new List<string>();
        }
        public string Template { get; set; }
        public object Placeholder { get; set; }
        public List<string> SendTo { get; set; }
        public List<string> Cc { get; set; }
        public List<string> Bcc { get; set; }
        public List<Attachment> Attachments { get; set; }
        public string Subject { get; set; }
    }
}
