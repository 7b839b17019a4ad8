/*
 * Declares a disposable mail-template contract: list template names, render a template with a
 * placeholder object to a string, and send a rendered template.
 */
using System;
using System.Collections.Generic;
using System.Net.Mail;
using System.Threading.Tasks;

namespace Garrofen.Business.Interfaces
{
    public interface IMandrillController : IDisposable
	{
        Task<List<string>> ListTemplates();
        Task<string> RenderTemplate(string template, object placeholder);
        Task Send(string template, string subject, object placeholder, string sendTo, string cc, string bcc, List<Attachment> attachments);
        /// <summary>
        /// List-based counterpart of the overload above, taking several recipient, cc and bcc
        /// addresses; attachments are System.Net.Mail.Attachment objects.
        /// </summary>
        Task Send(string template, string subject, object placeholder, List<string> sendTo, List<string> cc, List<string> bcc, List<Attachment> attachments);
    }
}
