/*
 * Reports whether the user with the request's OpenId has a verified e-mail address, and sends a
 * verification mail when one is due. If no customer has that OpenId, a customer with the same
 * e-mail is linked to the OpenId instead. It returns true only for a record that is already
 * verified. Otherwise it may create and save a verification code, then mails the user through a
 * Mandrill template or a local resource template carrying a verify link, and returns false. The
 * sender is taken from the settings, or from the account of the customer's park.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Microsoft.Extensions.Configuration;
using ServiceStack.Logging;
using System;
using System.Data.Entity;
using System.Linq;
using System.Net.Http;
using System.Text;
using System.Threading.Tasks;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers.API
{
    public class CheckUserEmailVerifiedHandler : IHandleAsync<CheckUserEmailVerified, bool>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;
        private readonly ISettingsController _settingscontroller;
        private readonly IEmailController _emailcontroller;
        private readonly IMandrillController _mandrillcontroller;
        private readonly IConfiguration _configuration;

        public CheckUserEmailVerifiedHandler(IUnitOfWork unitOfWork, IEmailController emailcontroller, ISettingsController settings, IMandrillController mandrillcontroller, IConfiguration configuration)
        {
            _UnitOfWork = unitOfWork;
            _configuration = configuration;
            _settingscontroller = settings;
            _emailcontroller = emailcontroller;
            _mandrillcontroller = mandrillcontroller;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task<bool> Handle(CheckUserEmailVerified message)
        {
            // This no-tracking existence check returns early without loading or tracking an
            // entity.
            if (_UnitOfWork.Klant.AsNoTracking().Any(k => k.Openid == message.OpenId && k.EmailVerified == true))
            {
                // Email is already verified
                return true;
            }

            // Ordering by ID picks the lowest-ID record when several share the OpenId. Taal1 is
            // loaded because its language code later selects the mail template.
            var klant = _UnitOfWork.Klant.IncludeOptimized(k => k.Taal1).OrderBy(k => k.ID).FirstOrDefault(k => k.Openid == message.OpenId);

            if (klant == null)
            {

                // An e-mail match skips soft-deleted records (IsDeleted set) and again takes the
                // lowest ID. Without an e-mail there is nothing to link, so the result is false.
                if (!string.IsNullOrWhiteSpace(message.Email))
                {
                    // Not found yet locally, then try user with same email address
                    klant = _UnitOfWork.Klant.IncludeOptimized(k => k.Taal1).OrderBy(k => k.ID).FirstOrDefault(k => k.Email == message.Email && k.IsDeleted == null);

                    if (klant == null)
                    {
                        return false;
                    }

                    // Clearing the code sends the record into the code-generation branch below.
                    // That branch commits these link changes and forces a mail.
                    klant.Openid = message.OpenId;
                    klant.Guid = Guid.NewGuid();

                    // Linking a new identity by e-mail requires the address to be confirmed again
                    klant.EmailVerified = false;
                    klant.EmailVerificationCode = null;
                }
                else
                {
                    return false;
                }
            }

            
            if (klant.EmailVerified)
            {
                _UnitOfWork.Klant.Update(klant);
                _UnitOfWork.Commit();

                return true;
            }

            // A record without a code cannot have been sent a usable link, so a mail is forced.
            // The new Guid code is committed before sending so that the link matches the stored
            // value.
            if (string.IsNullOrWhiteSpace(klant.EmailVerificationCode))
            {
                message.ForceResendMail = true;

                klant.EmailVerificationCode = Guid.NewGuid().ToString();
                _UnitOfWork.Klant.Update(klant);
                _UnitOfWork.Commit();
            }

            var settingsonline = _settingscontroller.GetSettingsOnline();
            var settings = _settingscontroller.GetSettings();
            // When no code was just created and the caller did not ask for a resend, nothing is
            // sent and the method falls through to return false.
            if (message.ForceResendMail)
            {
                string mailtemplatecontenttext = string.Empty;
                string mailtemplatesubject = string.Empty;

                string subject = string.Empty;

                // The language code picks the body resource, the Mandrill template name and the
                // subject. "es" pairs the English body and subject with the Spanish template name.
                // Any unlisted code uses English.
                switch (klant.Taal1.Code)
                {
                    case "nl":
                        mailtemplatecontenttext = Garrofen.Business.Properties.Resources.confirm_nl;
                        mailtemplatesubject = settingsonline.MailTemplateValidateNL;
                        subject = "Bevestig e-mailadres";
                        break;
                    case "de":
                        mailtemplatecontenttext = Garrofen.Business.Properties.Resources.confirm_de;
                        mailtemplatesubject = settingsonline.MailTemplateValidateDE;
                        subject = "E-Mail-Adresse bestätigen";
                        break;
                    case "fr":
                        mailtemplatecontenttext = Garrofen.Business.Properties.Resources.confirm_fr;
                        mailtemplatesubject = settingsonline.MailTemplateValidateFR;
                        subject = "Confirmez votre adresse email";
                        break;
                    case "es":
                        mailtemplatecontenttext = Garrofen.Business.Properties.Resources.confirm_en;
                        mailtemplatesubject = settingsonline.MailTemplateValidateES;
                        subject = "Confirm email address";
                        break;
                    default:
                        mailtemplatecontenttext = Garrofen.Business.Properties.Resources.confirm_en;
                        mailtemplatesubject = settingsonline.MailTemplateValidateEN;
                        subject = "Confirm email address";
                        break;
                }

                string fromName = settings.Naam;
                string fromEmail = settingsonline.EmailAdres;

                // Verify if park has his own from email setting
                if (klant.ParkID != null)
                {
                    var parkwithaccount = (from a in _UnitOfWork.Account.AsNoTracking()
                                           join p in _UnitOfWork.Park.AsNoTracking() on a.ID equals p.AccountID
                                           select new
                                           {
                                               a,
                                               p
                                           }).Where(m => m.p.ID == klant.ParkID.Value).Select(m => new
                                           {
                                               m.a.Name,
                                               m.a.Email
                                           }).FirstOrDefault();

                    fromName = parkwithaccount.Name;
                    fromEmail = parkwithaccount.Email;
                }

                // This path is used only when both a transactional key and a template name for the
                // language exist. Only the template name, subject and recipient are passed from
                // here, with no body or link.
                if (!string.IsNullOrWhiteSpace(settingsonline.MailChimpTransactionalKey) && !string.IsNullOrWhiteSpace(mailtemplatesubject))
                {
                    await _mandrillcontroller.Send(mailtemplatesubject, subject, null,
                        klant.Email, string.Empty, string.Empty, new System.Collections.Generic.List<System.Net.Mail.Attachment>());
                }
                else
                {
                    mailtemplatecontenttext = mailtemplatecontenttext.Replace("{{ application.name }}", fromName);
                    // The link is base/VerifyUser/{user}/{code}/{redirect}/. The redirect is UTF-8
                    // Base64 with '/' swapped for '$', so an encoding "ab/c=" becomes "ab$c=" and
                    // stays one path segment.
                    mailtemplatecontenttext = mailtemplatecontenttext.Replace("{{ url }}", $"{_configuration["VerificationBaseUrl"]}/VerifyUser/{message.GarrofenUser}/{klant.EmailVerificationCode}/{Convert.ToBase64String(Encoding.UTF8.GetBytes(message.RedirectUrl)).Replace("/", "$")}/");

                    _emailcontroller.SendMail(klant.Email, subject, "", mailtemplatecontenttext, fromEmail, fromName, _settingscontroller.GetSettingsOnline().InNameOf);

                }
            }

            // Sending does not verify the address. The flag is set only when VerifyUserHandler
            // later receives the code, so the result is still false.
            return false;
        }
    }


}
