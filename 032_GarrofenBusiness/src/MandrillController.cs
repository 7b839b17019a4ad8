/*
 * Builds Mandrill template requests and passes each to the injected dispatcher, returning its task
 * unawaited. The requests list templates, render one with placeholder data, or send a templated
 * mail with attachments. The two Send overloads differ in how recipients are given: single
 * addresses are added to the request's own lists, while list arguments are assigned to those
 * properties. Disposing the controller also disposes the dispatcher.
 */
using System.Collections.Generic;
using System.Net.Mail;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Requests.Mandrill;
using Garrofen.Messaging.Interfaces;
using Attachment = System.Net.Mail.Attachment;
using System.Net.Http;

namespace Garrofen.Business
{
    public class MandrillController : BusinessController, IMandrillController
    {
        #region Fields

        private readonly IDispatcher _dispatcher;

        #endregion

        #region Constructor

        public MandrillController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        #endregion

        #region Methods

        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }

        /// <summary>
        /// Returns the dispatcher's task directly, so exceptions appear when it is awaited.
        /// </summary>
        public Task<List<string>> ListTemplates()
        {
            return _dispatcher.DispatchWithResultAsync(
                new MandrillListTemplatesRequest()
            );
        }

        /// <summary>
        /// The template argument is sent as TemplateSlug and the placeholder object is forwarded
        /// unchanged.
        /// </summary>
        public Task<string> RenderTemplate(string template, object placeholder)
        {
            return _dispatcher.DispatchWithResultAsync(
                new MandrillRenderTemplateRequest()
                {
                    Placeholder = placeholder,
                    TemplateSlug = template
                });
        }

        /// <summary>
        /// sendTo is added without any check, even when empty. cc and bcc are added only when they
        /// hold non-whitespace text, so passing null or " " leaves those lists unchanged.
        /// </summary>
        public Task Send(string template, string subject, object placeholder, string sendTo, string cc, string bcc, List<Attachment> attachments)
        {
            var request = new MandrillSendRequest()
            {
                Template = template,
                Placeholder = placeholder,
                Attachments = attachments,
                Subject = subject
            };
            request.SendTo.Add(sendTo);
            if (!string.IsNullOrWhiteSpace(cc))
            {
                request.Cc.Add(cc);
            }
            if (!string.IsNullOrWhiteSpace(bcc))
            {
                request.Bcc.Add(bcc);
            }
            // The method's return type is Task, so the dispatcher's result is not exposed to the
            // caller.
            return _dispatcher.DispatchWithResultAsync(request);
        }

        /// <summary>
        /// Unlike the single-address overload, cc and bcc get no blank check here; the caller's
        /// lists are assigned as they are.
        /// </summary>
        public Task Send(string template, string subject, object placeholder, List<string> sendTo, List<string> cc, List<string> bcc,
            List<Attachment> attachments)
        {
            return _dispatcher.DispatchWithResultAsync(
                new MandrillSendRequest()
                {
                    Template = template,
                    Placeholder = placeholder,
                    SendTo = sendTo,
                    Cc = cc,
                    Bcc = bcc,
                    Attachments = attachments,
                    Subject = subject
                });
        }
        #endregion
    }
}
