/*
 * Sends and previews template e-mails through the Mandrill transactional API. The constructor
 * captures an HTTP client and two settings objects once, and each public method builds a fresh
 * MandrillApi from the stored key. RenderTemplate asks Mandrill to render a template, then runs a
 * local Handlebars pass if braces remain. Send assembles recipients, attachments and merge vars,
 * then sends by template slug. Only the two ReserveringPlaceholder types add merge data; any other
 * placeholder object contributes nothing.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Data.Models;
using HandlebarsDotNet;
using Mandrill;
using Mandrill.Model;
using System;
using System.Collections.Generic;
using System.Dynamic;
using System.IO;
using System.Linq;
using System.Net.Http;
using System.Net.Mail;
using System.Threading.Tasks;
using Garrofen.ReserveringsProgramma.Controllers;

namespace Garrofen.Business.Helpers
{
    public partial class MandrillHelper : IMandrillHelper
    {
        private readonly HttpClient _httpClient;
        /// <summary>
        /// Holds the transactional API key and the sender name and address used by every call.
        /// </summary>
        private readonly InstellingenOnline _instellingenOnline;
        private readonly Instelling _instelling;

        public MandrillHelper(IProvideHttpClient provideHttpClient, ISettingsController settingscontroller)
        {
            _httpClient = provideHttpClient.GetClient(HttpClientType.Mandrill);
            // Settings are read once here, so a key or sender changed later is not seen by this
            // instance.
            _instellingenOnline = settingscontroller.GetSettingsOnline();
            _instelling = settingscontroller.GetSettingsExtended();
        }

        public async Task<List<string>> ListTemplates()
        {
            // Without a key, an empty list is returned and no API call is made.
            if (string.IsNullOrWhiteSpace(_instellingenOnline.MailChimpTransactionalKey))
                return new List<string>();
            var api = new MandrillApi(_instellingenOnline.MailChimpTransactionalKey, _httpClient);
            var templates = await api.Templates.ListAsync();
            // Only slugs are returned; a slug is what RenderTemplate and Send expect as their
            // template argument.
            return templates.Select(t => t.Slug).ToList();
        }

        public async Task<string> RenderTemplate(string template, object placeholder)
        {
            var api = new MandrillApi(_instellingenOnline.MailChimpTransactionalKey, _httpClient);
            // A single empty content block is sent, so no editable template regions are filled by
            // this code.
            var templateContent = new List<MandrillTemplateContent> { new MandrillTemplateContent { Name = "", Content = "" } };
            var mergevars = new List<MandrillMergeVar>();

            if (placeholder != null)
            {
                // The check is an exact type match, so a subclass of either placeholder type gets
                // no merge vars and renders without data.
                if (placeholder.GetType() == typeof(Interfaces.Models.Reports.ReserveringPlaceholder))
                {
                    FillWithReserveringPlaceholder(mergevars, (Interfaces.Models.Reports.ReserveringPlaceholder)placeholder);
                }
                else if (placeholder.GetType() == typeof(ReserveringPlaceholder))
                {
                    FillWithReserveringPlaceholder(mergevars, (ReserveringPlaceholder)placeholder);
                }
            }

            var response = await api.Templates.RenderAsync(template, templateContent, mergevars);

            // The local pass runs only with a placeholder and when the rendered HTML still
            // contains both "{{" and "}}", such as Handlebars tags that Mandrill left unresolved.
            if (placeholder != null && response.Html.Contains("{{") && response.Html.Contains("}}"))
            {
                var hbTemplate = Handlebars.Compile(response.Html);

                if (placeholder.GetType() == typeof(Interfaces.Models.Reports.ReserveringPlaceholder))
                {
                    object reserveringPlaceholder = GetDynamicReserveringPlaceholder((Interfaces.Models.Reports.ReserveringPlaceholder)placeholder);
                    mergevars.Add(new MandrillMergeVar
                    { 
                        Name = "GARROFEN_",
                        Content = reserveringPlaceholder
                    });
                    // The context exposes the object under GARROFEN_, so the template resolves
                    // tags written as GARROFEN_ followed by a field path.
                    response.Html = hbTemplate(new { GARROFEN_ = reserveringPlaceholder });
                }
                else if (placeholder.GetType() == typeof(ReserveringPlaceholder))
                {
                    object reserveringPlaceholder = GetDynamicReserveringPlaceholder((ReserveringPlaceholder)placeholder);
                    mergevars.Add(new MandrillMergeVar
                    { 
                        Name = "GARROFEN_",
                        Content = reserveringPlaceholder
                    });
                    response.Html = hbTemplate(new { GARROFEN_ = reserveringPlaceholder });
                }
            }
            // With a null placeholder, or no leftover braces, Mandrill's HTML is returned
            // unchanged.
            return response.Html;
        }

        public async Task<bool> Send(string template, string subject, object placeholder, List<string> sendTos, List<string> ccs, List<string> bccs, List<Attachment> attachments)
        {
            var api = new MandrillApi(_instellingenOnline.MailChimpTransactionalKey, _httpClient);

            var message = new MandrillMessage
            {
                Subject = subject,
                FromName = _instellingenOnline.EmailNaam,
                FromEmail = _instellingenOnline.EmailAdres
            };

            // The merge language comes from the slug suffix; any other slug leaves MergeLanguage
            // at its default.
            if (template.EndsWith("-handlebars"))
                message.MergeLanguage = MandrillMessageMergeLanguage.Handlebars;
            else if (template.EndsWith("-mailchimp"))
                message.MergeLanguage = MandrillMessageMergeLanguage.Mailchimp;

            foreach (var sendTo in sendTos)
            {
                message.AddTo(sendTo);
            }

            foreach (var cc in ccs)
            {
                // The address doubles as the display name for CC and BCC recipients.
                message.AddTo(cc, cc, MandrillMailAddressType.Cc);
            }

            foreach (var bcc in bccs)
            {
                message.AddTo(bcc, bcc, MandrillMailAddressType.Bcc);
            }

            foreach (var attachment in attachments)
            {
                using (var ms = new MemoryStream())
                {
                    // CopyTo reads from the stream's current position to its end, so a stream that
                    // was already read yields only its remaining bytes.
                    attachment.ContentStream.CopyTo(ms);
                    message.Attachments.Add(new MandrillAttachment
                    {
                        Type = attachment.ContentType.ToString(),
                        Name = attachment.Name,
                        Content = ms.ToArray()
                    });
                }
            }

            // Flat merge vars plus one "GARROFEN_" object are both sent, so a template can use
            // either form.
            if (placeholder != null)
            {
                if (placeholder.GetType() == typeof(Interfaces.Models.Reports.ReserveringPlaceholder))
                {
                    FillWithReserveringPlaceholder(message.GlobalMergeVars, (Interfaces.Models.Reports.ReserveringPlaceholder)placeholder);
                    // Besides the flat vars, one global var carries the whole placeholder as a
                    // nested object.
                    message.AddGlobalMergeVars("GARROFEN_", GetDynamicReserveringPlaceholder((Interfaces.Models.Reports.ReserveringPlaceholder)placeholder));
                }
                else if (placeholder.GetType() == typeof(ReserveringPlaceholder))
                {
                    FillWithReserveringPlaceholder(message.GlobalMergeVars, (ReserveringPlaceholder)placeholder);
                    message.AddGlobalMergeVars("GARROFEN_", GetDynamicReserveringPlaceholder((ReserveringPlaceholder)placeholder));
                }
            }

            // True is returned whenever this call completes; an error thrown by the API propagates
            // to the caller rather than producing false.
            var result = await api.Messages.SendTemplateAsync(message, template);
            return true;
        }
    }
}
