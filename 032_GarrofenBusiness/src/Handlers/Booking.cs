/*
 * Two request handlers create and save a reservation through an injected
 * IReserveringBeheerController, whose current Reservering is the state every step edits.
 * SendReservationRequestHandler turns website form fields into a new customer and a reservation
 * with status Aanvraag, then saves it. SubmitReservationForOwnerRequestHandler books an
 * accommodation for an owner, or for a guest invoiced to the owner. It adds extra-cost lines,
 * rejects unpriced or disallowed bookings, saves, and can then mail through SendOnlineMail. Both
 * follow the same order: Create, raise the Disable flags, apply the edits, lower the flags with
 * DisableNotify set, call Herberekenen, and finish with Update.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Gateways.Interfaces.SendGrid;
using Garrofen.Messaging.Interfaces;
using Garrofen.OTA.Classes;
using Garrofen.ReserveringsProgramma.Controllers;
using Garrofen.Shared;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Handles a website booking request: the caller's contact data becomes a new customer, and the
    /// stay data becomes a reservation that is saved and returned.
    /// </summary>
    public class SendReservationRequestHandler : IHandleAsync<SendReservationRequest, SubmitReservationResult>
    {
        /// <summary>
        /// The controller keeps the reservation under construction between calls, so Handle must
        /// call Create before any Wijzig method touches Reservering.
        /// </summary>
        private readonly IReserveringBeheerController _controller;
        private readonly IUnitOfWork _UnitOfWork;
        private readonly ICustomerController _customerController;
        private readonly ILog _Logger;
        private readonly ISettingsController _settingsController;
        private readonly ICostsController _costController;
        private readonly ICountryController _countryController;
        
        public SendReservationRequestHandler(IReserveringBeheerController controller, ICustomerController customerController,IUnitOfWork unitOfWork, ISettingsController settingsController, ICostsController costController, ICountryController countryController)
        {
            _countryController = countryController;
            _costController = costController;
            _settingsController = settingsController;
            // The logger is named after the runtime type of the handler.
            _Logger = LogManager.GetLogger(GetType());
            _customerController = customerController;
            _controller = controller;
            _UnitOfWork = unitOfWork;
        }

        /// <summary>
        /// Any exception in the steps below is logged as fatal and rethrown, so the caller sees the
        /// original failure and no result.
        /// </summary>
        public async Task<SubmitReservationResult> Handle(SendReservationRequest message)
        {
            try
            {
                _controller.Create();

                var klant = _customerController.CreateCustomer(KlantType.Klant);
                //Kopieer klant gegevens naar klant object

                    klant.Contactpersoon = message.contactpersoon;
                    klant.Adres = message.adres;
                    klant.Woonplaats = message.woonplaats;
                    // The land field may hold either a country code or a country name; FetchByName
                    // runs only when FetchByCode returns null.
                    var land = await _countryController.FetchByCode(message.land) ?? await _countryController.FetchByName(message.land);
                    klant.Land = land.ID;
                    klant.Email = message.email;
                    klant.TelefoonThuis = message.telefoon;
                    klant.NaamRekeninghouder = message.contactpersoon;
                    klant.Postcode = message.postcode;
                    klant.IBAN = message.iban;
                    klant.BIC = message.bic;
                    klant.TelefoonMobiel = string.Empty;
                    klant.Fax = string.Empty;
                    // When a payer is given, it is appended to the remarks under a "Betaler:"
                    // heading after a blank line. Remarks "Late arrival" with payer "Company X"
                    // give "Late arrival", an empty line, "Betaler:", then "Company X".
                    if (!string.IsNullOrWhiteSpace(message.betaler))
                    {
                        klant.Memo = $"{message.opmerkingen}{Environment.NewLine}{Environment.NewLine}Betaler:{Environment.NewLine}{message.betaler}";
                    }
                    else
                    {
                        klant.Memo = message.opmerkingen;
                    }
                    // The customer is saved before WijzigKlant, and the returned object replaces
                    // the local one, so the reservation links to the stored customer.
                    klant = _customerController.UpdateCustomer(klant);
                    
                //Maak nieuwe reservering aan



                _controller.DisableBereken = true;
                _controller.DisableBerekenRegel = true;
                // DisableBereken was raised just above and DisableBerekenRegel here, before any
                // Wijzig call; both are lowered again only after all edits are applied.
                _controller.WijzigKlant(klant,true);
                _controller.Reservering.Status = (int)ReserveringStatus.Aanvraag;
                // DateTime.Parse follows the server's current culture, so the same text can give a
                // different date under another culture; text it cannot parse throws
                // FormatException, which the catch logs and rethrows.
                DateTime aankomst = DateTime.Parse(message.aankomst);
                DateTime vertrek = DateTime.Parse(message.vertrek);
                _controller.WijzigAankomstDatum(aankomst);
                _controller.WijzigVertrekDatum(vertrek);
                _controller.WijzigAantalVolwassen(message.aantalPersonen,false);
                // Writes the room text into the description of line index 0, prefixed with "Kamer:
                // ".
                _controller.WijzigOmschrijving(0, $"Kamer: {message.extraInfo}");
                _controller.WijzigBron("Eigen website");

                _controller.DisableNotify = true;
                // The flags are lowered only after every edit, so the single Herberekenen call
                // below works on the complete reservation.
                _controller.DisableBereken = false;
                _controller.DisableBerekenRegel = false;

                _controller.Herberekenen();

                // This reference is taken before Update, and the result returns this object; the
                // log after Update reads _controller.Reservering again.
                var reservation = _controller.Reservering;
                _Logger.Info("SubmitReservationBefore",reservation);
                // The flag arguments passed here differ from those in the owner handler's Update
                // call.
                _controller.Update(UpdateCheckAction.NoCheck, false, true, true);

                _Logger.Info("SubmitReservationAfter", _controller.Reservering);

               await Task.Delay(0);
                return new SubmitReservationResult()
                {
                    Reservering = reservation,  TargetpayResultCode = string.Empty, TargetpayUrl = string.Empty, TargetpayTransactionId = string.Empty
                };

            }
            catch (Exception e)
            {
                _Logger.Fatal("Fout bij opslaan reservering", e);
                throw;
            }
        }
    }
    /// <summary>
    /// Handles a booking made from the owner portal, either for the owner or for a guest whose
    /// invoice goes to the owner.
    /// </summary>
    public class SubmitReservationForOwnerRequestHandler : IHandle<SubmitReservationForOwnerRequest,SubmitReservationResult>
    {
        private readonly IReserveringBeheerController _controller;


        private readonly ICustomerController _customerController;

        private readonly ILog _Logger;

        private readonly IUnitOfWork _UnitOfWork;
        private readonly ICountryController _countryController;
        private readonly ICostsController _costController;
        private readonly ISendGridGateway _sendgridGateway;
        private readonly ISettingsController _settings;

        public SubmitReservationForOwnerRequestHandler(IReserveringBeheerController controller, ICustomerController customerController, 
            IUnitOfWork unitOfWork, ICountryController countryController, ICostsController costController, ISendGridGateway sendgridGateway, ISettingsController settings)
        {
            _settings = settings;
            _costController = costController;
            _sendgridGateway = sendgridGateway;
            _Logger = LogManager.GetLogger(GetType());
            _customerController = customerController;
            _countryController = countryController;
            _controller = controller;
            _UnitOfWork = unitOfWork;
        }

      
        /// <summary>
        /// Unlike the website handler, this method has no catch of its own. The price check and the
        /// EigenaarMagBoeken check throw before Update is called. Mail failures after saving are
        /// logged and do not change the returned result.
        /// </summary>
        public SubmitReservationResult Handle(SubmitReservationForOwnerRequest message)
        {
            _Logger.Info("SubmitReservationForOwnerRequest",message);
            _controller.Create();

            _controller.DisableBereken = true;
            _controller.DisableBerekenRegel = true;

            // The owner record supplies the language and country for a guest customer, the
            // reservation language, and the mail recipient for SendOnlineMail.
            var owner = _customerController.FetchByID(message.OwnerID);
            // For a guest, a new customer carrying only a name, a memo naming the owner, and the
            // owner's language and country becomes the reservation customer, while invoicing is
            // redirected to the owner's ID.
            if (message.BookingforOther == true)
            {
                var klant = _customerController.CreateCustomer(KlantType.Klant);
                klant.Contactpersoon = message.Guestname;
                klant.Memo = "Gast van " + owner.Contactpersoon;
                klant.Taal = owner.Taal;
                klant.Land = owner.Land;
                klant = _customerController.UpdateCustomer(klant);
                _controller.WijzigFactuurNaar(true);
                _controller.WijzigFactuurKlant(message.OwnerID);
                _controller.WijzigKlant(klant, true);
            }
            else
            {
                owner = _customerController.FetchByID(message.OwnerID);
                _controller.WijzigKlant(owner,true);
            }
            
            // Portal bookings start confirmed (Bevestiging), whereas website bookings start as a booking
            // request.
            _controller.Reservering.Status = (int)ReserveringStatus.Bevestiging;
            // Adds the accommodation line; the price check further down inspects lines that carry
            // an accommodation.
            int id = _controller.AddAccommodatie(message.AccommodationId,true);
            int aantaldagen = (int)(message.Departure - message.Arrival).TotalDays;
            int dagen = (int)(message.Arrival - DateTime.UtcNow).TotalDays;
            _controller.WijzigAankomstDatum(message.Arrival);
            _controller.WijzigVertrekDatum(message.Departure);
            _controller.WijzigAantalVolwassen(message.Adults,false);
            _controller.WijzigAantalKind(message.AantalKind,false);
            _controller.WijzigAantalJongeren(message.AantalJongeren, false);
            _controller.WijzigAantalBaby(message.AantalBaby, false);
            _controller.WijzigAantalSenior(message.AantalSenior, false);
            _controller.WijzigAantalHuisdier(message.AantalHuisdier);
            
            var extras = new List<int>();
            // Row calculation is switched back on before the extra-cost lines are added, while
            // DisableBereken stays raised until after traveler assignment.
            _controller.DisableBerekenRegel = false;
            if (!string.IsNullOrWhiteSpace(message.Extrakosten))
            {
                // Extrakosten is read as comma-separated pairs of cost ID and quantity:
                // "12,2,15,1" adds a line for cost 12 with quantity 2 and one for cost 15 with
                // quantity 1. Each part goes through int.Parse, so text that is not a number
                // throws FormatException.
                var aantalkostensplit = message.Extrakosten.Split(',');
                int kosteID = 0;
                int aantalkosten = 0;
                for (int x = 0; x < aantalkostensplit.Length; x = x + 2)
                {
                    kosteID = int.Parse(aantalkostensplit[x]);
                    aantalkosten = int.Parse(aantalkostensplit[x + 1]);

                    int ind = _controller.AddReserveringRegel(RegelSoort.ExtraKosten);
                    _controller.WijzigCode(ind, kosteID);
                    var cost = _costController.GetById(kosteID);
                    // Only per-piece and per-person costs receive the requested quantity; lines
                    // with any other price kind keep the quantity they got when added.
                    if (cost.PrijsSoort == PrijsSoort.PerStuk|| cost.PrijsSoort == PrijsSoort.PerPersoon)
                    {
                        _controller.WijzigAantal(ind,aantalkosten);
                    }
                    extras.Add(kosteID);
                }
            }

            _controller.WijzigTaal(owner.Taal);
            _controller.WijzigMemo(message.Comments);
           
            // The source label also serves as the key for the touroperator lookup below, so the
            // two labels must match a touroperator name or channel manager code for one to be
            // assigned.
            string bron = "Eigenarenportal";
            if (message.BookingforOther == true)
            {
                bron = "Eigenarenportal voor ander";
            }
            _controller.WijzigBron(bron);

            // The lookup ignores case on both sides, and FirstOrDefault on the selected int IDs
            // yields 0 when nothing matches, so 0 means no touroperator is set.
            var touroperator = _UnitOfWork.Touroperator.FindWhere(t => t.Naam.ToLower() == bron.ToLower() || t.ChannelManagerCode.ToLower() == bron.ToLower())
                .Select(t => t.ID).FirstOrDefault();
            if (touroperator != 0)
            {
                _controller.WijzigTouroperator(touroperator);
            }

            // Guest bookings have every reservation line's discount set to 0, indexed over the
            // lines present at this point, including the extra-cost lines.
            if (message.BookingforOther == true)
            {
                for (int i = 0; i < _controller.Reservering.ReserveringRegel.Count; i++)
                {
                    _controller.WijzigKorting(i, 0);
                }
            }

            // The travelers from every group returned by AutoAssignTravelers are flattened into
            // one list and set on the reservation, after all guest counts have been applied.
            _controller.SetReizigers(_controller.AutoAssignTravelers().SelectMany(a => a.Travelers).ToList(),true);



            _controller.DisableNotify = true;
            _controller.DisableBereken = false;
            _controller.DisableBerekenRegel = false;

            // Herberekenen runs once, with all edits in place, and must precede the price check
            // because that check reads the recalculated PrijsInclusief.
            _controller.Herberekenen();
           

            // Rejects the booking if any visible accommodation line came out at 0 inclusive price,
            // unless it has a 100 discount. A visible line at price 0 with discount 0 throws, and
            // the same line with discount 100 passes.
            if (	_controller.Reservering.ReserveringRegel.Any(r => r.Accommodatie.HasValue && r.PrijsInclusief == 0 && r.Korting != 100&& !r.HideOnPrint))
            {
                throw new Exception($"No price available for accommodation with id: {message.AccommodationId}, parameters: {message.ToDebugString()}");
            }

            // EigenaarMagBoeken returns text when the owner may not book; any non-blank result
            // aborts before Update.
            if (!string.IsNullOrWhiteSpace(_controller.EigenaarMagBoeken()))
            {
                //Er mag geen reservering opgeslagen worden
                throw new Exception("With this booking the maximum number of nights for this year is exceeded.");
            }

            var reservation = _controller.Reservering;
            _Logger.Debug("SubmitReservationBefore",reservation);
            // The reservation is written here, before any mail, so a mail failure below cannot
            // undo the save.
            _controller.Update(UpdateCheckAction.NoCheck,true,true,false);

            _Logger.Debug("SubmitReservationAfter", _controller.Reservering);

            var instellingenOnline = _settings.GetSettingsOnline();
            // Mail is sent only when the online settings enable it. Exceptions that escape
            // SendOnlineMail are logged as fatal and not rethrown.
            if (instellingenOnline.SendMailAfterBooking)
            {
                try
                {
                    SendOnlineMail(owner, reservation, instellingenOnline);
                }
                catch (Exception  e)
                {
                    _Logger.Fatal("Fout bij versturen mail",e);
                }
            }

            return new SubmitReservationResult
            {
                Reservering = reservation
            };


        }
        /// <summary>
        /// Fills the first email template whose Land equals the customer's Taal and sends it to the
        /// customer. If the guest mail send returns without an exception, a summary for the
        /// configured address follows. Exceptions from either send are caught below and do not
        /// reach the caller.
        /// </summary>
        public void SendOnlineMail(Klant klant, Reservering reservering, InstellingenOnline instellingenOnline)
        {

            var emailTemplates = _UnitOfWork.EmailTemplate.AsNoTracking().Select(t=>t).ToList();

            string onderwerp = string.Empty;
            string text = string.Empty;

            foreach (var emailTemplate in emailTemplates)
            {
                // If no template matches the language, subject and body stay empty strings and the
                // mail is still built with them.
                if (emailTemplate.Land == klant.Taal)
                {
                    onderwerp = emailTemplate.OnlineOnderwerp;
                    text = emailTemplate.OnlineText;
                    break;
                }
            }

            System.Net.Mail.MailMessage mail = new System.Net.Mail.MailMessage();
            {
                var emailaccount = instellingenOnline;
                // A configured address is used as sender only when InNameOf is not true; otherwise
                // the fixed no-reply sender is used. Reply-To gets the configured address in both
                // cases.
                if (string.IsNullOrWhiteSpace(emailaccount.EmailAdres) || emailaccount.InNameOf ==true)
                {
                    mail.From = new System.Net.Mail.MailAddress("noreply@mailer.example");
                }
                else
                {
                    mail.From = new System.Net.Mail.MailAddress(emailaccount.EmailAdres, emailaccount.EmailNaam);
                }

                if (!string.IsNullOrWhiteSpace(emailaccount.EmailAdres))
                {
                    mail.ReplyToList.Add(new System.Net.Mail.MailAddress(emailaccount.EmailAdres, emailaccount.EmailNaam));
                }

                // The recipient is the customer passed in; Handle passes the owner, so for guest
                // bookings this mail goes to the owner's address.
                mail.To.Add(new System.Net.Mail.MailAddress(klant.Email, klant.Contactpersoon));

                mail.Subject = onderwerp;

                // The customer's Land ID is used to fetch the country record, whose Landnaam fills
                // the <Land> placeholder in both mails.
                Land taal = _UnitOfWork.Land.FindById(klant.Land);

                // Placeholders are replaced as literal text. A field that is null removes its
                // placeholder, since string.Replace treats a null replacement as empty.
                text = text.Replace("<Contactpersoon>", klant.Contactpersoon);
                text = text.Replace("<Adres>", klant.Adres);
                text = text.Replace("<Postcode>", klant.Postcode);
                text = text.Replace("<Plaats>", klant.Woonplaats);
                text = text.Replace("<Land>", taal.Landnaam);
                text = text.Replace("<Email>", klant.Email);
                text = text.Replace("<Telefoon>", klant.TelefoonThuis);
                text = text.Replace("<Mobiel>", klant.TelefoonMobiel);

                // Only the first visible accommodation line supplies the <Accommodatie> text;
                // without one the placeholder is blanked.
                ReserveringRegel accommodatieregel = reservering.ReserveringRegel.
                    Where(r => r.Accommodatie != null&&!r.HideOnPrint&& r.RegelSoort == RegelSoort.Accommodatie).FirstOrDefault();

                if (accommodatieregel != null)
                {
                    text = text.Replace("<Accommodatie>", accommodatieregel.Omschrijving);
                }
                else
                {
                    text = text.Replace("<Accommodatie>", string.Empty);
                }

                text = text.Replace("<AantalPersonen>", reservering.AantalPersonen.ToString());
                CultureInfo NlCulture;
                NlCulture = CultureInfo.CreateSpecificCulture("nl-NL");

                // A reservation without a number shows 0, because GetValueOrDefault turns the
                // missing value into 0.
                text = text.Replace("<Reserveringnummer>", reservering.Reserveringnummer.GetValueOrDefault().ToString());
                // Dates use the Dutch short date pattern, independent of the server culture.
                text = text.Replace("<AankomstDatum>", reservering.Aankomstdatum.ToString(NlCulture.DateTimeFormat.ShortDatePattern));
                text = text.Replace("<VertrekDatum>", reservering.Vertrekdatum.ToString(NlCulture.DateTimeFormat.ShortDatePattern));

                // The custom format uses the Dutch decimal comma and no thousands separator, so
                // 1234.5 becomes "€ 1234,50".
                text = text.Replace("<Totaalbedrag>", reservering.TotaalInclusiefBtw.GetValueOrDefault().ToString("€ #0.00", NlCulture));
                mail.Body = text;
                mail.BodyEncoding = System.Text.Encoding.UTF8;
                mail.SubjectEncoding = System.Text.Encoding.UTF8;

                System.Net.Mail.MailMessage mailreservering = new System.Net.Mail.MailMessage();

                try
                {
                    // The summary mail is attempted only after this send returns; if it throws,
                    // control goes straight to the outer catch and the summary is skipped.
                    _sendgridGateway.SendMail(mail);

                    //email distribuye van de reservering
                    try
                    {
                        mailreservering.From = new System.Net.Mail.MailAddress("info@mailer.example", @"Garrofen webservices");
                        // With no configured address, the summary gets no recipient from this
                        // check.
                        if (!string.IsNullOrWhiteSpace(emailaccount.EmailAdres))
                        {
                            mailreservering.To.Add(new System.Net.Mail.MailAddress(emailaccount.EmailAdres, emailaccount.EmailNaam));
                        }
                        // The subject repeats the guest mail's subject, which is empty when no
                        // template matched.
                        mailreservering.Subject = @"Online boeking mailer.example: " + onderwerp;

                        // The body lists the customer's contact data, then the booking data in the
                        // same formats as the guest mail, and ends with the full text sent to the
                        // guest.
                        mailreservering.Body = string.Format("Er is een nieuwe boeking gedaan op uw website, haal uw reserveringen op in Garrofen.{0}{0}Gegevens gast:{0}", Environment.NewLine);
                        mailreservering.Body += string.Format("Contactpersoon: {0}{1}", klant.Contactpersoon, Environment.NewLine);
                        mailreservering.Body += string.Format("Adres: {0}{1}", klant.Adres, Environment.NewLine);
                        mailreservering.Body += string.Format("Postcode: {0}{1}", klant.Postcode, Environment.NewLine);
                        mailreservering.Body += string.Format("Plaats: {0}{1}", klant.Woonplaats, Environment.NewLine);
                        mailreservering.Body += string.Format("Land: {0}{1}", taal.Landnaam, Environment.NewLine);
                        mailreservering.Body += string.Format("Email: {0}{1}", klant.Email, Environment.NewLine);
                        mailreservering.Body += string.Format("Telefoon: {0}{1}", klant.TelefoonThuis, Environment.NewLine);
                        mailreservering.Body += string.Format("Mobiel: {0}{1}{1}", klant.TelefoonMobiel, Environment.NewLine);
                        mailreservering.Body += string.Format("Gegevens reservering: {0}", Environment.NewLine);
                        // The accommodation row is left out of the summary when no visible
                        // accommodation line exists.
                        if(accommodatieregel != null)
                        {
                            mailreservering.Body += string.Format("Accommodatie: {0}{1}", accommodatieregel.Omschrijving, Environment.NewLine);
                        }
                        mailreservering.Body += string.Format("Aantal personen: {0}{1}", reservering.AantalPersonen.ToString(), Environment.NewLine);
                        mailreservering.Body += string.Format("Aankomst: {0}{1}", reservering.Aankomstdatum.ToString(NlCulture.DateTimeFormat.ShortDatePattern), Environment.NewLine);
                        mailreservering.Body += string.Format("Vertrek: {0}{1}", reservering.Vertrekdatum.ToString(NlCulture.DateTimeFormat.ShortDatePattern), Environment.NewLine);
                        mailreservering.Body += string.Format("Totaalbedrag: {0}{1}{1}", reservering.TotaalInclusiefBtw.GetValueOrDefault().ToString("€ #0.00", NlCulture), Environment.NewLine);
                        mailreservering.Body += string.Format("Het volgende bericht is naar de gast verstuurd{0}------------------------------------------------------{0}{1}", Environment.NewLine, text);

                        mailreservering.BodyEncoding = System.Text.Encoding.UTF8;
                        mailreservering.SubjectEncoding = System.Text.Encoding.UTF8;

                        _sendgridGateway.SendMail(mailreservering);
                    }
                    finally
                    {
                        // The summary message is disposed whether or not its send succeeded; the
                        // exception then reaches the outer catch.
                        if (mailreservering != null)
                            mailreservering.Dispose();
                    }
                }
                catch
                {
                }


            }
        }
    }
    
   
    
}
