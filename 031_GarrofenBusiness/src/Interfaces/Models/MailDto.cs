using System;
using System.Collections.Generic;

namespace Garrofen.Business.Interfaces.Models
{
    /// <summary>
    /// A mail to send. BccToSelf copies it to the sending user, and IsHtml tells whether Text is
    /// HTML or plain.
    /// </summary>
    public class MailDto
    {
        public string ToEmailAddress { get; set; }
        public string CcEmailAddress { get; set; }
        public bool BccToSelf { get; set; }
        public string Subject { get; set; }
        public string Text { get; set; }
        public bool IsHtml { get; set; }

        /// <summary>
        /// Gehen na het generen van de tegels, enkel voor documenttypes van het type Reservering.
        /// </summary>
        public IEnumerable<Int32> AttachmentLayoutIds { get; set; }
        /// <summary>
        /// Template name used for the mail body.
        /// </summary>
        public String MailTemplate { get; set; }
    }
}
