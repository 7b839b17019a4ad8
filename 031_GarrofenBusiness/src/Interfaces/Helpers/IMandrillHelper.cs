/*
 * Lists, renders and sends Mandrill templates; Send takes recipient, cc and bcc lists plus
 * attachments, and returns a bool.
 */
using System.Collections.Generic;
using System.Net.Mail;
using System.Threading.Tasks;

namespace Garrofen.Business.Interfaces.Helpers;

public interface IMandrillHelper
{
    Task<List<string>> ListTemplates();
    Task<string> RenderTemplate(string template, object placeholder);
    Task<bool> Send(string template, string subject, object placeholder, List<string> sendTo, List<string> cc, List<string> bcc, List<Attachment> attachments);
}
