/*
 * Handles a password-change request by finding the customer with the requested email, choosing
 * text, template and subject by the customer's language, and sending one mail. It returns false
 * when no active customer matches, and true once a mail has been handed off. The sender name and
 * address come from global settings, unless the customer belongs to a park, in which case that
 * park's account supplies them. With a transactional key and a language template both configured,
 * the template goes through the template controller. Otherwise the resource text gets its
 * placeholders replaced and goes through the email controller, and any exception is logged and
 * rethrown.
 */
using Garrofen.Business.Controllers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Business.Properties;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.Shared;
using ServiceStack.Logging;
using System;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers.API
{
    public class SendPasswordChangeHandler : IHandleAsync<SendPasswordChange, bool>
    {
        /// <summary>
        /// Created in the constructor from the concrete type, so log entries carry this handler's
        /// name.
        /// </summary>
        readonly ILog _log;

        private readonly IUnitOfWork _UnitOfWork;
        private readonly ISettingsController _settingscontroller;
        private readonly IEmailController _emailcontroller;
        private readonly IMandrillController _mandrillcontroller;


        public SendPasswordChangeHandler(IUnitOfWork unitOfWork, IEmailController emailcontroller, ISettingsController settings, IMandrillController mandrillcontroller)
        {
            _UnitOfWork = unitOfWork;
            _settingscontroller = settings;
            _emailcontroller = emailcontroller;
            _mandrillcontroller = mandrillcontroller;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task<bool> Handle(SendPasswordChange message)
        {
            try
            {
                // Taal1 is loaded eagerly because the switch below reads its Code. Ordering by ID
                // means that when several non-deleted customers share an email, the lowest ID is
                // used.
                var klant = _UnitOfWork.Klant
                   .IncludeOptimized(k => k.Taal1)
                   .OrderBy(k => k.ID)
                   .FirstOrDefault(k => k.Email == message.Email && k.IsDeleted == null);
                // An unknown or soft-deleted email yields false without sending anything or
                // throwing.
                if (klant == null) return false;

                var taal = string.Empty;
                var subject = string.Empty;
                var template = string.Empty;

                var onlinesettings = _settingscontroller.GetSettingsOnline();
                var settings = _settingscontroller.GetSettings();
                // These defaults are used for the subject and sender whenever the customer has no
                // ParkID.
                string searchEndpointName = _settingscontroller.GetSettings().Naam;
                string accountEmail = _settingscontroller.GetSettingsOnline().EmailAdres;

                if (klant.ParkID != null)
                {
                    // Mandrill heeft email-adressen per account nodig, geen per park - dus dit nodig
                    var park = (from a in _UnitOfWork.Account.AsNoTracking()
                                join p in _UnitOfWork.Park.AsNoTracking() on a.ID equals p.AccountID
                                where p.ID == klant.ParkID.Value
                                select new
                                {
                                    // Park joins to its account, and the first row's name and
                                    // email replace both defaults, so they also end up in the
                                    // subject.
                                    Name = a.Name,
                                    Email = a.Email
                                }
                                ).FirstOrDefault();
                    searchEndpointName = park.Name;
                    accountEmail = park.Email;
                }

                // The code sets the resource text, template and subject together, and any code not
                // listed falls to English. For example, "it" gets password_en and
                // MailTemplatePasswordEN. For "es" the template is ES but the text and subject are
                // English.
                switch (klant.Taal1.Code)
                {
                    case "nl":
                        taal = Resources.password_nl;
                        template = onlinesettings.MailTemplatePasswordNL;
                        subject = "Nieuw wachtwoord voor " + searchEndpointName;
                        break;

                    case "de":
                        taal = Resources.password_de;
                        template = onlinesettings.MailTemplatePasswordDE;
                        subject = "Neues Passwort für " + searchEndpointName;
                        break;

                    case "fr":
                        taal = Resources.password_fr;
                        template = onlinesettings.MailTemplatePasswordFR;
                        subject = "Nouveau mot de passe pour " + searchEndpointName;
                        break;

                    case "es":
                        taal = Resources.password_en;
                        template = onlinesettings.MailTemplatePasswordES;
                        subject = "New password for " + searchEndpointName;
                        break;

                    default:
                        taal = Resources.password_en;
                        template = onlinesettings.MailTemplatePasswordEN;
                        subject = "New password for " + searchEndpointName;
                        break;
                }

                // Both values must be non-blank. A "de" customer with a key set but an empty
                // MailTemplatePasswordDE therefore gets the German resource text through the email
                // controller.
                if (!string.IsNullOrWhiteSpace(onlinesettings.MailChimpTransactionalKey) && !string.IsNullOrWhiteSpace(template))
                {
                    // gebruik handlebars template
                    await _mandrillcontroller.Send(template,
                                                subject,
                                                null,
                                                klant.Email,
                                                string.Empty,
                                                string.Empty,
                                                new System.Collections.Generic.List<System.Net.Mail.Attachment>());
                }
                else
                {
                    // template string-replace op de oude manier
                    taal = taal.Replace("{{ application.name }}", searchEndpointName);
                    // Only these exact placeholder spellings, including the inner spaces, are
                    // replaced. The ticket from the request fills the url slot.
                    taal = taal.Replace("{{ url }}", message.Ticket);

                    // This passes the account email and name chosen above, and re-reads InNameOf
                    // from the online settings.
                    _emailcontroller.SendMail(klant.Email, subject, "", taal,  accountEmail, searchEndpointName, _settingscontroller.GetSettingsOnline().InNameOf);
                }

                // True means a send call completed, not that delivery was confirmed.
                return true;
            }
            catch (Exception ex)
            {
                // The resource message and the exception text are logged before rethrowing, so
                // callers still see the failure.
                _log.Error(Reserveringsprogramma.Resources.Internal.ExceptionWhenProcessingTransaction + " (" + ex.Message + ")", ex);
                throw ex;
            }
        }
    }
}
