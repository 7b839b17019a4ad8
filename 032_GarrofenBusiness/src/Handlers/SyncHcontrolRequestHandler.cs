/*
 * Sends access lists for each accommodation to an external Hcontrol system by mail. For an
 * accommodation with mail, secret and password set, the three semicolon lists are paired by
 * position. For each pair, if any active future booking there is flagged HcontrolUpdate, all of
 * those bookings are written as CSV lines between a key tag and an end tag. The block is posted
 * with the matching password to an encryption web service, and the reply is mailed to the matching
 * address. Bookings are unflagged, the send time is set and events are published, and a single
 * commit at the end saves the changes.
 */
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Events;
using Garrofen.Events.Accommodations;
using Garrofen.Gateways.Interfaces.SendGrid;
using Garrofen.Messaging.Interfaces;
using Garrofen.Shared;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Mail;
using System.Net;
using System.Collections.Specialized;
using System.Text;
using System.Net.Mime;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Handles SyncHcontrolRequest messages; the request's contents are not read.
    /// </summary>
    public class SyncHcontrolRequestHandler : IHandle<SyncHcontrolRequest>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ILog _logger;
        private readonly ISendGridGateway _sendGridGateway;
        private readonly IPublishEvent _eventPublisher;
        public SyncHcontrolRequestHandler(IUnitOfWork unitOfWork, ISendGridGateway sendGridGateway, IPublishEvent eventPublisher)
        {
            _unitOfWork = unitOfWork;
            _sendGridGateway = sendGridGateway;
            _eventPublisher = eventPublisher;
            _logger = LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// Mails a plain-text body to every address in a semicolon-separated list through the
        /// SendGrid gateway. It returns false instead of throwing when building or sending fails.
        /// </summary>
        public bool SendMail(string email, string subject, string body)
        {
            try
            {
                var mail = new MailMessage();
                mail.From = new MailAddress("info@booking-mail.example");
                mail.ReplyToList.Add(new MailAddress("info@booking-mail.example"));
                // Each part becomes a recipient; an empty part, as from a trailing semicolon,
                // makes MailAddress throw, and the catch turns that into false.
                string[] adres = email.Split(';');
                foreach (var ad in adres)
                {
                    mail.To.Add(new MailAddress(ad));
                }
                mail.Subject = subject;
                bool isBodyHTML = false;
                mail.IsBodyHtml = isBodyHTML;
                mail.Body = null;

                // The body goes in as a single 7-bit alternate view instead of mail.Body; because
                // IsBodyHtml is false, its media type is text/plain.
                using (var view = AlternateView.CreateAlternateViewFromString(body, mail.BodyEncoding, mail.IsBodyHtml ? MediaTypeNames.Text.Html : MediaTypeNames.Text.Plain))
                {
                    view.TransferEncoding = System.Net.Mime.TransferEncoding.SevenBit;
                    mail.AlternateViews.Add(view);

                    _sendGridGateway.SendMail(mail);
                }
                return true;
            }
            catch
            {
                return false;
            }
        }

        public void Handle(SyncHcontrolRequest message)
        {
            var Accommodaties = _unitOfWork.Accommodatie.FindWhere(a => a.IsDeleted == null).ToList();
            // Set once any booking is written; it decides whether the single commit at the end
            // runs.
            bool dobreak = false;
            var sb = new StringBuilder();
            foreach (var acc in Accommodaties)
            {
                if (!string.IsNullOrWhiteSpace(acc.HcontrolEmail) && !string.IsNullOrWhiteSpace(acc.HcontrolSecret) && !string.IsNullOrWhiteSpace(acc.HcontrolPassword))
                {
                    // Mail, key ID and password lists are matched by index, so mail i gets the
                    // block tagged with key ID i and encrypted with password i.
                    string[] mails = acc.HcontrolEmail.Split(';');
                    // Secret and password are stored encrypted and are decrypted before splitting.
                    string[] keyIDs = Cryptography.Decrypt(acc.HcontrolSecret).Split(';');
                    string[] passwords = Cryptography.Decrypt(acc.HcontrolPassword).Split(';');
                    for (int i = 0; i < mails.Length; i++)
                    {
                        // The builder is cleared for each address, so each message carries only
                        // its own block.
                        sb.Clear();
                        // Finds bookings with a line on this accommodation that are not deleted,
                        // depart after now and have status 1, 2 or 10. A booking with several such
                        // lines appears more than once; the later Contains lookup collapses these.
                        var reserveringsHcontrol = _unitOfWork.Reservering.AsNoTracking().
                            Join(_unitOfWork.ReserveringRegel.AsNoTracking(), r => r.ID, rr => rr.Reservering,
                                (r, rr) => new { r, rr })
                            .Where(rr => (rr.rr.Accommodatie == acc.ID && rr.r.Vertrekdatum > DateTime.UtcNow && rr.r.IsDeleted == null) && (rr.r.Status == 1 || rr.r.Status == 2 || rr.r.Status == 10))
                            .Select(r => new { r.r.ID, r.r.HcontrolUpdate }).ToList();

                        // Nothing is sent to this address unless at least one booking is flagged;
                        // when one is, all of them are resent, flagged or not.
                        if ((from r in reserveringsHcontrol where r.HcontrolUpdate == true select r).Any())
                        {

                            var ids = from q in reserveringsHcontrol select q.ID;

                            // Reloads those bookings with lines, customer and travellers, which
                            // the CSV lines and events read.
                            var reserveringen = _unitOfWork.Reservering.IncludeOptimizedByPath("ReserveringRegel").IncludeOptimized(r => r.Klant).IncludeOptimized(r => r.ReserveringReiziger).
                              Where(r => ids.Contains(r.ID)).ToList();

                            acc.HControlSendOn = DateTime.UtcNow;
                            _unitOfWork.Accommodatie.Update(acc);

                            // The block opens with the key ID in angle brackets and closes with
                            // <EINDE>.
                            sb.AppendLine("<" + keyIDs[i] + ">");
                            foreach (var reservering in reserveringen)
                            {
                                List<string> kentekens = new List<string>();
                                List<string> phoneAsList = new List<string>();
                                dobreak = true;
                                //add telefoonnummers aan lijst
                                if (!string.IsNullOrEmpty(reservering.Klant.TelefoonMobiel))
                                {
                                    // Only a mobile number starting with "+" is used as a phone
                                    // credential.
                                    if (reservering.Klant.TelefoonMobiel.StartsWith("+"))
                                        phoneAsList.Add(reservering.Klant.TelefoonMobiel);
                                }
                                //kentekens lijst vullen
                                foreach (var reisger in reservering.ReserveringReiziger)
                                {
                                    // Plates lose hyphens, en dashes and spaces and are
                                    // upper-cased, so "ab-12 cd" becomes "AB12CD".
                                    if (!string.IsNullOrEmpty(reisger.Kenteken)) kentekens.Add(reisger.Kenteken.Replace("-", "").Replace("–", "").Replace(" ", "").ToUpper());
                                }
                                // Unflagged here; the change is saved only by the commit at the
                                // end of Handle.
                                reservering.HcontrolUpdate = false;
                                _unitOfWork.Reservering.Update(reservering);
                                foreach (var Regel in reservering.ReserveringRegel)
                                {
                                    //Regels loopen voor de accommodatieregel van deze accommodatie
                                    if (Regel.Accommodatie == acc.ID && Regel.RegelSoort == RegelSoort.Accommodatie)
                                    {
                                        // Cost dates on the line override the booking's arrival
                                        // and departure.
                                        DateTime vanaf = Regel.KostenVanaf == null ? reservering.Aankomstdatum : (DateTime)Regel.KostenVanaf;
                                        DateTime tem = Regel.KostenTotEnMet == null ? reservering.Vertrekdatum : (DateTime)Regel.KostenTotEnMet;
                                        StringBuilder sbpinText = new StringBuilder();

                                        // Fields: credential, "Reservering" plus number, start
                                        // date, end date, start time, end time, 0, 1. The start
                                        // date uses the arrival margin and the start and end times
                                        // the general margin, in minutes. Arrival at 14:00 with
                                        // arrival margin 30 and margin 60 gives a start time of
                                        // 13:00, dated by 13:30.
                                        sb.AppendLine(String.Format("{0},Reservering {1},{2},{3},{4:HH:mm},{5:HH:mm},0,1",
                                        reservering.HcontrolPin, reservering.Reserveringnummer,
                                        vanaf.AddMinutes(-acc.HcontrolMarginArrival).ToString("dd'/'MM'/'yy"),
                                        tem.AddMinutes(acc.HcontrolMargin).ToString("dd'/'MM'/'yy"),
                                        vanaf.AddMinutes(-acc.HcontrolMargin), tem.AddMinutes(acc.HcontrolMargin)));
                                        // The event text hides the pin and lists the phone numbers
                                        // and plates added below.
                                        sbpinText.Append("Pin ****");

                                        // Phone and plate lines reuse the pin line's dates and
                                        // times with another credential.
                                        if (acc.HcontrolSendPhone)
                                        {
                                            foreach (var phoneitem in phoneAsList)
                                            {
                                                sb.AppendLine(string.Format("{0},Reservering {1},{2},{3},{4:HH:mm},{5:HH:mm},0,1", phoneitem,
                                                reservering.Reserveringnummer, vanaf.AddMinutes(-acc.HcontrolMarginArrival).ToString("dd'/'MM'/'yy"),
                                                tem.AddMinutes(acc.HcontrolMargin).ToString("dd'/'MM'/'yy"),
                                                vanaf.AddMinutes(-acc.HcontrolMargin), tem.AddMinutes(acc.HcontrolMargin)));
                                                sbpinText.Append(", " + phoneitem);
                                            }
                                        }
                                        if (acc.HcontrolSendPlate)
                                        {
                                            foreach (var plateitem in kentekens)
                                            {
                                                sb.AppendLine(string.Format("{0},Reservering {1},{2},{3},{4:HH:mm},{5:HH:mm},0,1", plateitem,
                                                reservering.Reserveringnummer, vanaf.AddMinutes(-acc.HcontrolMarginArrival).ToString("dd'/'MM'/'yy"),
                                                tem.AddMinutes(acc.HcontrolMargin).ToString("dd'/'MM'/'yy"),
                                                vanaf.AddMinutes(-acc.HcontrolMargin), tem.AddMinutes(acc.HcontrolMargin)));
                                                sbpinText.Append(", " + plateitem);
                                            }
                                        }
                                        // One success event is published per matching
                                        // accommodation line.
                                        _eventPublisher.Send(AccessSyncCompleted.CreateSucceeded((int)reservering.Reserveringnummer, "hcontrol", sbpinText.ToString(),"granted"));
                                    }
                                }
                            }//end foreach reserveringen
                            sb.AppendLine("<EINDE>");
                            _logger.Debug("sent HCONTROL for " + _unitOfWork.DatabaseName);

                            // The block is encrypted by an external web service, not locally.
                            string url = "https://www.encrypt-service.example/encrypt.php";

                            using (WebClient w = new WebClient())
                            {
                                var data = sb.ToString();

                                NameValueCollection postData = new NameValueCollection() {
                                    { "Message", data },
                                    { "Password", passwords[i] }
                                };

                                // Posts form-encoded Message and Password fields and reads the
                                // reply bytes as ASCII.
                                var bresult = w.UploadValues(url, "POST", postData);
                                var resulttext = Encoding.ASCII.GetString(bresult);
                                // Line breaks are stripped from the encrypted reply; a false
                                // result from SendMail does not stop the run.
                                SendMail(mails[i], "EncryptedEmail for " + _unitOfWork.DatabaseName, resulttext.Replace("\n", string.Empty).Replace("\r", string.Empty));
                            }
                        }//end if reserveringen
                    }//end for mails
                }//end if
            }
            // One commit saves all unflagging and send times; an exception from the post ends
            // Handle before this, so nothing from the run is saved.
            if (dobreak)
            {
                _unitOfWork.Commit();
            }
        }  
    }
}
