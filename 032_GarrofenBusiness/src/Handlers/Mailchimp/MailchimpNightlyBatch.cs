/*
 * Reads the first online settings row and selects the mailable customers with an e-mail address
 * changed since MailChimpLastSync. Each is added or updated as an audience member, and only after
 * all sends succeed is the start time stored as the new MailChimpLastSync.
 */
using System;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using MailChimp.Net;
using MailChimp.Net.Models;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers.Mailchimp
{
    /// <summary>
    /// Nightly: puts the customers who may be mailed (Mailen) and changed since the last run on the
    /// Mailchimp audience of the settings, then records the run in MailChimpLastSync. Without a
    /// marketing key or audience nothing is sent.
    /// </summary>
    public class MailchimpNightlyBatch : IHandleAsync<MailchimpNightlyBatchRequest>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ILog _log;

        public MailchimpNightlyBatch(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task Handle(MailchimpNightlyBatchRequest message)
        {
            var settings = _unitOfWork.InstellingenOnline.FindAll().FirstOrDefault();
            if (settings == null || string.IsNullOrWhiteSpace(settings.MailChimpAPIKey) || string.IsNullOrWhiteSpace(settings.MailChimpAudience)) return;

            // Taken before the customers are read, so a customer changed during the run still
            // meets the >= test next time.
            var started = DateTime.Now;
            // With no earlier run, MinValue lets every mailable customer through.
            var since = settings.MailChimpLastSync ?? DateTime.MinValue;
            var customers = _unitOfWork.Klant.AsNoTracking()
                .Where(k => k.IsDeleted == null && k.Mailen && k.Email != null && k.Email != "" && k.DatumtijdLaatstGewijzigd >= since).ToList();

            var manager = new MailChimpManager(settings.MailChimpAPIKey);
            foreach (var customer in customers)
            {
                // StatusIfNew applies only when Mailchimp creates the member, so an existing
                // member keeps its subscription status.
                var member = new Member { EmailAddress = customer.Email.Trim(), StatusIfNew = Status.Subscribed };
                member.MergeFields["FNAME"] = customer.Voornaam ?? "";
                // Blank parts are dropped, so "van" and "Berg" give "van Berg", and a missing
                // prefix gives just "Berg".
                member.MergeFields["LNAME"] = string.Join(" ", new[] { customer.Tussenvoegsel, customer.Achternaam }.Where(s => !string.IsNullOrWhiteSpace(s)));
                await manager.Members.AddOrUpdateAsync(settings.MailChimpAudience, member);
            }
            _log.Info($"Mailchimp: {customers.Count} customers sent to audience {settings.MailChimpAudience}");

            // If any send throws, this line is not reached and the next run starts from the old
            // date.
            settings.MailChimpLastSync = started;
            await _unitOfWork.CommitAsync();
        }
    }
}
