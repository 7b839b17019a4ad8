/*
 * Turns a website booking request into a saved reservation. Handle resolves or creates the
 * customer through GetKlant, and BuildReservation puts dates, guests, units, packages and costs on
 * the reservation controller held in a field. Handle then recalculates, checks for units without a
 * price and saves. After saving it writes an audit record and attachments, starts an online
 * payment through StartPayment, stores its status, commits the unit of work and optionally mails
 * the guest and the configured address. The controller keeps state between calls, so Create comes
 * first, and its calculation flags stay off while lines are added and come back on before a single
 * recalculation. Payment and mail failures are logged or returned in the result rather than
 * stopping the booking; any other error is logged and rethrown.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Business.Services;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Gateways.Interfaces.SendGrid;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using Garrofen.Shared.Interfaces;
using ServiceStack.Logging;
using ServiceStack.Redis;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net.Mail;
using System.Text;
using System.Threading.Tasks;
using Garrofen.Shared;

namespace Garrofen.Business.Handlers
{
	public partial class SubmitReservationRequestHandler : IHandleAsync<SubmitReservationRequest, SubmitReservationResult>
	{
		private readonly IAccommodationController _accommodationController;
		/// <summary>
		/// Holds the reservation under construction from Create through Update, so every step in
		/// Handle and BuildReservation works on the same reservation object.
		/// </summary>
		private readonly IReserveringBeheerController _controller;
		private readonly IProvideFreeAccommodation _provideFreeAccommodation;
		private readonly IUnitOfWork _UnitOfWork;
		private readonly IDispatcher _dispatcher;
		private readonly ICustomerController _customerController;
		/// <summary>
		/// Not injected: the constructor builds it from the runtime type, so log entries carry this
		/// handler's type name.
		/// </summary>
		private readonly ILog _Logger;
		private readonly ISettingsController _settingsController;
		private readonly ICostsController _costController;
		private readonly ICountryController _countryController;
		private readonly IActionController _actionController;
		private readonly ICreatePaymentProvider _paymentCreator;
		private readonly IRedisClient _redisClient;
		private readonly IAuditHelper _auditHelper;
		private readonly ISendGridGateway _sendGridGateway;
		
		/// <summary>
		/// Only stores the injected dependencies and creates the logger; no work happens until
		/// Handle is called.
		/// </summary>
		public SubmitReservationRequestHandler(IReserveringBeheerController controller, ICustomerController customerController, IUnitOfWork unitOfWork,
            IDispatcher dispatcher, ISettingsController settingsController, ICostsController costController, ICountryController countryController, IActionController actionController, 
            IAccommodationController accommodationController, IProvideFreeAccommodation provideFreeAccommodation, ICreatePaymentProvider paymentcreator, 
            IAuditHelper auditHelper, ISendGridGateway sendGridGateway, IRedisClient redisClient)
        {
            _auditHelper = auditHelper;
            _sendGridGateway = sendGridGateway;
            _actionController = actionController;
            _countryController = countryController;
            _costController = costController;
            _settingsController = settingsController;
            _Logger = LogManager.GetLogger(GetType());

            _customerController = customerController;
            _controller = controller;
			_UnitOfWork = unitOfWork;
            _dispatcher = dispatcher;
            _accommodationController = accommodationController;
            _provideFreeAccommodation = provideFreeAccommodation;
            _paymentCreator = paymentcreator;
			_redisClient = redisClient;
        }

        /// <summary>
        /// Books a reservation from the website: finds or creates the customer, builds the
        /// reservation on the controller (units, guests, costs, package, rate plan), prices and
        /// saves it, starts the online payment and sends the confirmation mails.
        /// </summary>
        public async Task<SubmitReservationResult> Handle(SubmitReservationRequest message)
        {
            _Logger.Info(nameof(SubmitReservationRequestHandler));
            try
            {
                // Two kinds of settings are used: settings gives the payment provider and its key,
                // and instellingenOnline gives the mail sender, currency and whether to mail after
                // booking.
                var settings = await _settingsController.GetSettingsAsync();
                var instellingenOnline = _settingsController.GetSettingsOnline();
                var klant = await GetKlant(message);

                // Create must run before any Wijzig call, because every later step changes
                // _controller.Reservering.
                _controller.Create();
                // With both flags on, the many changes made during building do not trigger a price
                // calculation each; BuildReservation turns line calculation back on before it adds
                // costs.
                _controller.DisableBereken = true;
                _controller.DisableBerekenRegel = true;
                // The customer is set before the units and guests so the reservation lines are
                // built for this customer.
                _controller.WijzigKlant(klant, true);
                // Website bookings start as a booking request unless the caller names a status.
                _controller.Reservering.Status = (int)(message.ReservationStatusForGarrofen ?? ReserveringStatus.Aanvraag);
                await BuildReservation(_controller, _UnitOfWork, _provideFreeAccommodation, message);
                // The reservation language follows the customer's language, which GetKlant may
                // have taken from the country or from the request.
                _controller.WijzigTaal(klant.Taal);
                _controller.WijzigMemo(message.Comments);
                _controller.WijzigGevondenVia(message.WhereFound);
                // An empty or whitespace-only source is stored as "Online", and the audit text and
                // the staff mail later show this value.
                _controller.WijzigBron(string.IsNullOrWhiteSpace(message.Source) ? "Online" : message.Source);
                _controller.WijzigExternReserveringsnummer(message.ExternalReservationNumber);
                _controller.WijzigVrijveld1(message.FreeField1);
                _controller.WijzigVrijveld2(message.FreeField2);
                _controller.WijzigVrijveld3(message.FreeField3);
                _controller.WijzigVrijveld4(message.FreeField4);
                _controller.WijzigVrijveld5(message.FreeField5);
                // Travelers?.Length is null when no list is sent, and null > 0 is false, so both a
                // missing and an empty list take the auto-assign branch.
                if (message.Travelers?.Length > 0)
                {
                    // Each traveler is tied to the accommodation id the caller gave for it;
                    // AssignTravelerPropertiesToReiziger copies the remaining fields.
                    var reizigers = message.Travelers.Select(t =>
                    {
                        var reiziger = new ReserveringReiziger { Accommodatie = t.AccommodationId };
                        AssignTravelerPropertiesToReiziger(klant, t, reiziger);
                        return reiziger;
                    }).ToList();
                    _controller.SetReizigers(reizigers);
                }
                else
                    _controller.SetReizigers(_controller.AutoAssignTravelers().SelectMany(a => a.Travelers).ToList());

                // Notifications are switched off and calculation back on, so Herberekenen prices
                // the whole reservation once, with all lines, guests and travelers in place.
                _controller.DisableNotify = true;
                _controller.DisableBereken = false;
                _controller.Herberekenen();
                // The arrival is rebuilt from the date part of Arrival plus the time part of
                // ExpectedCheckinTime; for example, Arrival on a given day at 00:00 and a check-in
                // of 15:30 give that day at 15:30.
                if (message.ExpectedCheckinTime.HasValue)
                    _controller.WijzigAankomstDatumMetTijd(message.Arrival.Date + message.ExpectedCheckinTime.Value.TimeOfDay);

                // A visible unit line without a price means no price was found for the stay.
                if (_controller.Reservering.ReserveringRegel.Any(r => r.Accommodatie.HasValue && r.PrijsInclusief == 0 && r.Korting != 100 && !r.HideOnPrint))
                    throw new Exception($"No price available for accommodation with id: {message.AccommodationId}, parameters: {message.ToDebugString()}");

                var reservation = _controller.Reservering;
                // The audit record, the attachments and the payment status all key their rows on
                // reservation.ID, so they come after Update.
                _controller.Update(UpdateCheckAction.NoCheck, false, true, true);

                _auditHelper.AddAuditRecord(Interfaces.Models.CrudAction.Create, BusinessType.Reserveringen, null, ReserveringsProgramma.StringUtils.ToJsonString(reservation), reservation.ID, $"Online boeking via {reservation.Bron}");
                // The guest's files (base64) go with the reservation as attachments.
                foreach (var (naam, bestand) in new[] { (message.AttachmentName, message.Attachment), (message.AttachmentName2, message.Attachment2) })
                    if (!string.IsNullOrEmpty(bestand))
                        _UnitOfWork.Bijlage.Add(new Bijlage { Bestand = Convert.FromBase64String(bestand), BusinessId = reservation.ID, BusinessType = BusinessType.Reservering, Naam = naam, Datum = DateTime.UtcNow });
                // StartPayment does not throw: a provider failure comes back as PaymentError in
                // the result, and the saved reservation stays.
                var payment = await StartPayment(message, settings, klant, instellingenOnline);
                // An empty PaymentID means no payment was started (no provider or nothing to pay)
                // or it failed before an id was issued, and then no status row is stored.
                if (!string.IsNullOrEmpty(payment.PaymentID))
                    _UnitOfWork.ReserveringPaymentStatus.Add(new ReserveringPaymentStatus
                    {
                        PaymentId = payment.PaymentID, Success = payment.Success, Pending = payment.Pending, ReservationId = reservation.ID, Amount = payment.Amount,
                        PaymentError = payment.PaymentError, PaymentUrl = payment.PaymentUrl, WebhookUrl = message.TargetPayReportUrl, ReturnUrl = message.TargetPayReturnUrl
                    });
                // Commits the attachments and the payment status together; the mails below are
                // sent only after this commit succeeds.
                _UnitOfWork.CommitWithoutDateTime();

                // The caller can suppress the mails per request, and the online setting can switch
                // them off for all bookings.
                if (!message.SkipSendMail && instellingenOnline.SendMailAfterBooking)
                    await SendOnlineMail(klant, reservation, instellingenOnline);

                return new SubmitReservationResult
                {
                    Reservering = reservation,
                    TargetpayUrl = payment.PaymentUrl,
                    TargetpayResultCode = payment.PaymentError,
                    TargetpayTransactionId = payment.PaymentID
                };
            }
            catch (Exception ex)
            {
                // Logged and then rethrown, so the caller still gets the original exception.
                _Logger.Fatal("Fout bij opslaan reservering", ex);
                throw;
            }
        }

        /// <summary>
        /// Puts the stay on the controller's new reservation: dates, guests, a unit per requested
        /// accommodation (a free unit of the group when none is named), rate plan, packages, costs
        /// and tour operator. Used for a booking and for a prospect.
        /// </summary>
        internal static async Task BuildReservation(IReserveringBeheerController controller, IUnitOfWork unitOfWork, IProvideFreeAccommodation provideFreeAccommodation, SubmitReservationRequest message)
        {
            // Everything here only changes the controller's reservation; nothing is saved, and
            // Handle saves after recalculating.
            controller.WijzigAankomstDatum(message.Arrival);
            controller.WijzigVertrekDatum(message.Departure);
            controller.WijzigAantalVolwassen(message.Adults);
            controller.WijzigAantalKind(message.Childs);
            controller.WijzigAantalJongeren(message.Youths);
            controller.WijzigAantalBaby(message.Babies);
            controller.WijzigAantalSenior(message.Seniors);
            controller.WijzigAantalHuisdier(message.Pets);

            // One unit per requested accommodation; a group or a missing unit gets a free unit
            // of the group, the preferred one when it is free.
            var units = message.Accomodations?.ToList() ?? new List<Accomodation>();
            // With no unit list, the flat request fields are turned into one unit, and an
            // AccommodationId of 0 or below becomes a null ObjectId so the group search below
            // runs.
            if (units.Count == 0)
                units.Add(new Accomodation { ObjectId = message.AccommodationId > 0 ? message.AccommodationId : (int?)null, GroupId = message.GroupId, ArrangementId = message.ArrangementId, PreferenceAccommodation = message.PreferenceAccommodation });
            foreach (var unit in units)
            {
                var accommodationId = unit.ObjectId ?? 0;
                if (accommodationId == 0)
                {
                    // Candidates are the units of the requested group that are offered online and
                    // not deleted.
                    var group = unitOfWork.Accommodatie.FindWhere(a => a.ReserveringGroepID == unit.GroupId && a.OnlineBeschikbaar && a.IsDeleted == null).Select(a => a.ID).ToList();
                    var free = await provideFreeAccommodation.GetFreeAccommodations(group, message.Arrival, message.Departure);
                    // The preferred unit wins only when it is free: for free units [12, 15],
                    // preference 15 gives 15 and preference 20 gives 12; an empty list gives
                    // FirstOrDefault's 0, which throws below.
                    accommodationId = free.Contains(unit.PreferenceAccommodation ?? 0) ? unit.PreferenceAccommodation.Value : free.FirstOrDefault();
                    if (accommodationId == 0)
                        throw new Exception("No accommodation available");
                }
                // AddAccommodatie returns the line that WijzigRateplan then uses, so the rate plan
                // is set per unit line.
                var regel = controller.AddAccommodatie(accommodationId, true);
                if (message.RateplanId.HasValue)
                    controller.WijzigRateplan(regel, message.RateplanId);
                // When message.ArrangementIds is set, it is applied to every unit and replaces the
                // unit's own ArrangementId; without either, no package is added.
                foreach (var arrangementId in message.ArrangementIds ?? (unit.ArrangementId.HasValue ? new[] { unit.ArrangementId.Value } : new int[0]))
                    controller.AddArrangment(new ArrangementAccommodatie(arrangementId, accommodationId));
            }

            // Costs: "id,amount,..." pairs; CostsWithPrice: "id,amount,priceInCents,..." triples.
            controller.DisableBerekenRegel = false;
            // ExtraCosts, Costs and CostsWithPrice are merged into one list, so a cost given in
            // more than one of them is added more than once.
            var costs = message.ExtraCosts?.ToList() ?? new List<Api.Services.ExtraCostSpecification>();
            // Empty entries are dropped by the split, and an entry that is not an integer makes
            // int.Parse throw and stops the booking.
            var pairs = (message.Costs ?? "").Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries).Select(int.Parse).ToArray();
            // The loop needs a full pair, so for "5,2,7" it adds cost 5 with amount 2, and the
            // lone 7 is left unused.
            for (var i = 0; i + 1 < pairs.Length; i += 2)
                costs.Add(new Api.Services.ExtraCostSpecification { CostId = pairs[i], Amount = pairs[i + 1] });
            var triples = (message.CostsWithPrice ?? "").Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries).Select(int.Parse).ToArray();
            // For "5,2,1250" it adds cost 5, amount 2 and a price of 1250 cents; a trailing
            // incomplete group is left unused, as with the pairs.
            for (var i = 0; i + 2 < triples.Length; i += 3)
                costs.Add(new Api.Services.ExtraCostSpecification { CostId = triples[i], Amount = triples[i + 1], PriceInCents = triples[i + 2] });
            foreach (var cost in costs)
            {
                var ind = controller.AddReserveringRegel(RegelSoort.ExtraKosten);
                controller.WijzigCode(ind, cost.CostId);
                controller.WijzigAantal(ind, cost.Amount);
                if (cost.PriceInCents.HasValue)
                    controller.WijzigEenheidPrijs(ind, cost.PriceInCents.Value / 100m);
                if (cost.From.HasValue)
                    controller.WijzigKostenVanaf(ind, cost.From);
                if (cost.Until.HasValue)
                    controller.WijzigKostenTotEnMet(ind, cost.Until);
            }

            if (!string.IsNullOrWhiteSpace(message.TouroperatorName))
            {
                // The name can match either the tour operator's name or its channel manager code;
                // with no match FirstOrDefaultAsync gives 0 and the tour operator is left
                // unchanged.
                var touroperator = await unitOfWork.Touroperator.FindWhere(t => t.Naam == message.TouroperatorName || t.ChannelManagerCode == message.TouroperatorName).Select(t => t.ID).FirstOrDefaultAsync();
                if (touroperator != 0)
                    controller.WijzigTouroperator(touroperator);
            }
        }

        /// <summary>
        /// Copies one request traveler onto a reservation traveler; the accommodation is set by the
        /// caller.
        /// </summary>
        private static void AssignTravelerPropertiesToReiziger(Klant klant, Traveler traveler, ReserveringReiziger reiziger)
        {
            reiziger.Naam = traveler.FullName;

            reiziger.Geboortedatum = traveler.BirthDate?.Date;
            // Without a birth date the birth year becomes 0 and the birth date stays null.
            reiziger.Geboortejaar = traveler.BirthDate?.Year ?? 0;
            reiziger.Email = traveler.Email;
            reiziger.Telefoon = traveler.Phone;
            reiziger.Adres = traveler.Address;
            reiziger.Postcode = traveler.PostalCode;
            reiziger.Plaats = traveler.City;
            // A CountryId of 0 means no country was given, and the customer's country is used
            // instead.
            reiziger.Land = traveler.CountryId == 0 ? klant.Land : traveler.CountryId;
            reiziger.Kenteken = traveler.LicencePlate;
            // Gender and ID card type are cast straight to their enums, so the request must use
            // the enums' numeric values.
            reiziger.Geslacht = (Geslacht)traveler.Gender;
            reiziger.IdKaart = traveler.IdCardNumber;
            reiziger.IdKaartDatum = traveler.IdCardDate;
            reiziger.IdKaartType = (IdKaartType)traveler.IdCardType;
            reiziger.Aankomst = traveler.Arrival;
            reiziger.Vertrek = traveler.Departure;

        }
        /// <summary>
        /// Starts the online payment for the booked amount and always returns a result, with an
        /// empty PaymentID when nothing was started.
        /// </summary>
        private async Task<PaymentResult> StartPayment(SubmitReservationRequest message, Data.Models.InstellingBase settings, Data.Models.Klant klant, Data.Models.InstellingenOnline instellingenOnline)
        {
            try
            {
                // When the settings name no provider, provider value 1 is used; Create may return
                // null, and then no payment is started.
                var provider = _paymentCreator.Create((PaymentProvider)settings.OnlineBetalenProvider.GetValueOrDefault(1));
                var paymentResult = new PaymentResult();
                // A zero or negative amount to pay starts no payment, and Handle then stores no
                // payment status.
                if (provider != null && message.TargetPayAmountToPay > 0)
                {
                    var apiKey = provider.GetApiKey(settings);
                    // The payment page language is the code of the customer's language, read
                    // without change tracking.
                    var language = (await _UnitOfWork.Taal.AsNoTracking().FirstOrDefaultAsync(x => x.ID == klant.Taal)).Code;
                    paymentResult = await provider.StartPayment(apiKey,
                        message.TargetPayPaymentMethod,
                        message.TargetPayAmountToPay,
                        message.TargetPayDescription,
                        message.TargetPayReturnUrl,
                        message.TargetPayReportUrl,
                        message.TargetPayIdealBankId,
                        language,
                        instellingenOnline.CurrencyMyReservation
                    );
                    // A provider error is logged with the database name and payment id but not
                    // thrown; Handle passes it to the caller as TargetpayResultCode.
                    if (!paymentResult.PaymentError.IsNullOrEmptyOrWhiteSpace())
                    {
                        _Logger.Error($"PaymentProvider error - StartPayment failed for Database {_UnitOfWork.DatabaseName}, PaymentID {paymentResult.PaymentID}, Method {paymentResult.Method}, error: {paymentResult.PaymentError}");
                    }
                }
                return paymentResult;
            }
            catch (Exception ex)
            {
                // Any exception becomes a failed, non-pending result carrying the exception
                // message, so the booking itself is still committed.
                return new PaymentResult
                {
                    PaymentError = ex.Message,
                    Success = false,
                    Pending = false
                };
            }
            
        }

        /// <summary>
        /// Finds the customer for the booking: by OpenId first, then by KlantId, and otherwise it
        /// creates one from the request's customer fields.
        /// </summary>
        private async Task<Klant> GetKlant(SubmitReservationRequest message)
        {
            Klant klant;

            if (!string.IsNullOrWhiteSpace(message.OpenId))
            {
                var klantByOpenId = await _UnitOfWork.Klant.FindWhere(k => k.Openid == message.OpenId).FirstOrDefaultAsync();
                if (klantByOpenId != null)
                {
                    // The match is written back into the request's KlantId, so the else branch
                    // below fetches this customer again by id and the request's customer fields do
                    // not change it.
                    message.KlantId = klantByOpenId.ID;
                    klant = klantByOpenId;
                }
            }

            if (message.KlantId == null)
            {
                _Logger.Info("Create klant");
                klant = _customerController.CreateCustomer();
                _Logger.Info("klant created");

                klant.Aanhef = message.CustomerSalutation;
                klant.Voornaam = message.CustomerFirstName;
                klant.Tussenvoegsel = message.CustomerMiddleName;
                // Only the first 50 characters of the last name are stored; a 60-character name
                // keeps characters 1 to 50.
                klant.Achternaam = message.CustomerLastName.Substring(0, Math.Min(message.CustomerLastName.Length, 50));
                var contactpersoon = new[]
                    {message.CustomerSalutation, message.CustomerFirstName, message.CustomerMiddleName, message.CustomerLastName};
                // Empty or null parts are skipped, so salutation null, first name "A", middle ""
                // and last "B" give "A B" with single spaces.
                klant.Contactpersoon = string.Join(" ", contactpersoon.Where(s => !string.IsNullOrEmpty(s)));
                klant.Straat = message.CustomerStreet;
                klant.Huisnummer = message.CustomerHousenumber;
                klant.HuisnummerToevoeging = message.CustomerHousenumberAddition;
                var adres = new[] { message.CustomerStreet, message.CustomerHousenumber, message.CustomerHousenumberAddition };
                klant.Adres = string.Join(" ", adres.Where(s => !string.IsNullOrEmpty(s)));
                klant.Woonplaats = message.CustomerCity;

                Garrofen.Data.Models.Land land = null;
                // The country is looked up by id when one is given, else by two-letter code when
                // the trimmed code has length 2, else by the code as sent; "abc" goes to
                // FetchByCode.
                if (message.CustomerCountry > 0)
                {
                    land = await _countryController.FetchById(message.CustomerCountry);
                }
                else if (message.CountryCode?.Trim().Length == 2)
                {
                    land = await _countryController.FetchByTwoCharacterCodeAsync(message.CountryCode);
                }
                else
                {
                    land = await _countryController.FetchByCode(message.CountryCode);
                }
                if(land == null)
                {
                    // No customer is created without a country, and the exception reaches Handle,
                    // which logs and rethrows it.
                    throw new Exception(string.Format("Country not found (for countrycode {0} or ID {1})", message.CountryCode, message.CustomerCountry));
                }

                klant.Land = land.ID;
                klant.Email = message.CustomerEmail;
                klant.TelefoonThuis = message.CustomerPhone;
                klant.TelefoonMobiel = message.CustomerMobile;
                klant.Postcode = message.CustomerPostalCode;

                if (land.TaalID.HasValue)
                {
                    // A language set on the country replaces any LanguageId in the request.
                    message.LanguageId = land.TaalID.Value;
                }

                if (message.LanguageId > 0)
                    klant.Taal = message.LanguageId;
                else if (!message.LanguageCode.IsNullOrEmptyOrWhiteSpace())
                {
                    // A code with no match gives 0, and the customer keeps the language
                    // CreateCustomer gave it.
                    var taalId = await _UnitOfWork.Taal.AsNoTracking().Where(x => x.Code == message.LanguageCode).Select(x => x.ID).FirstOrDefaultAsync();
                    if(taalId != 0)
                    {
                        klant.Taal = taalId;
                    }
                }


                klant.Mailen = message.SubscribeToNewsletter;

                _Logger.Debug("klant update");
                // The stored customer returned here is used from now on, including its ID for the
                // reservation.
                klant = await _customerController.UpdateCustomerAsync(klant);
                _Logger.Debug("klant updated");
            }
            else
                klant = _customerController.FetchByID(message.KlantId.Value);

            return klant;
        }


		/// <summary>
		/// Mails the guest and then the configured address; each send has its own try, so a failed
		/// guest mail does not stop the second mail, and neither failure reaches Handle.
		/// </summary>
		public async Task SendOnlineMail(Klant klant, Reservering reservering, InstellingenOnline instellingenOnline){
			var emailTemplate = _UnitOfWork.EmailTemplate.AsNoTracking().Select(t => t);
            var mvrOnderwerp = string.Empty;
            var mvrBericht = string.Empty;
            // The first template whose Land equals the customer's Taal is used; with no match,
            // subject and body stay empty and an empty message is sent.
            foreach (var mail in emailTemplate)
                if (mail.Land == klant.Taal)
                {
                    mvrOnderwerp = mail.OnlineOnderwerp;
                    mvrBericht = mail.OnlineText;
                    break;
                }

	        // Only the first visible unit line is named in the mails; a hidden line or a cost line
	        // is never chosen.
	        var acc = reservering.ReserveringRegel.Where(r => r.Accommodatie.HasValue && !r.HideOnPrint).FirstOrDefault();

			// Dates and amounts use the nl-NL culture whatever the customer's language is.
			var culture = CultureInfo.CreateSpecificCulture("nl-NL");
			var country = await _countryController.FetchById(klant.Land);

	        mvrBericht = ReplaceFieldsInMailMessage(mvrBericht, klant, reservering, country, acc, culture);
			try
            {
                await SendMailToCustomer(klant, mvrOnderwerp, mvrBericht, instellingenOnline);
            }
            catch (Exception e)
            {
                _Logger.Fatal("Fout bij versturen mail naar klant", e);
            }

            try
            {
                await SendMailToGarrofenUser(klant, reservering, mvrOnderwerp, mvrBericht, instellingenOnline, country, acc, culture);
            }
            catch (Exception e)
            {
                _Logger.Fatal("Fout bij versturen mail naar Garrofen gebruiker", e);
            }
		}

	    /// <summary>
	    /// Fills the template placeholders by plain text replacement; a placeholder not listed here
	    /// stays in the text as written.
	    /// </summary>
	    private string ReplaceFieldsInMailMessage(string mvrBericht, Garrofen.Data.Models.Klant klant, Garrofen.Data.Models.Reservering reservering, Garrofen.Data.Models.Land country, Garrofen.Data.Models.ReserveringRegel acc, CultureInfo culture)
	    {
	        mvrBericht = mvrBericht.Replace("<Contactpersoon>", klant.Contactpersoon);
	        mvrBericht = mvrBericht.Replace("<Adres>",        klant.Adres);
	        mvrBericht = mvrBericht.Replace("<Postcode>",     klant.Postcode);
	        mvrBericht = mvrBericht.Replace("<Plaats>",       klant.Woonplaats);
	        mvrBericht = mvrBericht.Replace("<Land>",         country.Landnaam);
	        mvrBericht = mvrBericht.Replace("<Email>",        klant.Email);
	        mvrBericht = mvrBericht.Replace("<Telefoon>",     klant.TelefoonThuis);
	        mvrBericht = mvrBericht.Replace("<Mobiel>",       klant.TelefoonMobiel);

	        if (acc != null)
	        {
	            mvrBericht = mvrBericht.Replace("<Accommodatie>", acc.Omschrijving);
	        }
	        else
	        {
	            // Without a unit line the placeholder is removed rather than left in the mail.
	            mvrBericht = mvrBericht.Replace("<Accommodatie>", string.Empty);
            }

            mvrBericht = mvrBericht.Replace("<AantalPersonen>",
	            reservering.AantalPersonen.ToString());
	        // A reservation without a number shows "0" because GetValueOrDefault gives 0 for null.
	        mvrBericht = mvrBericht.Replace("<Reserveringnummer>",
	            reservering.Reserveringnummer.GetValueOrDefault().ToString());
	        mvrBericht = mvrBericht.Replace("<AankomstDatum>",
	            reservering.Aankomstdatum.ToString(culture.DateTimeFormat.ShortDatePattern));
	        mvrBericht = mvrBericht.Replace("<VertrekDatum>",
	            reservering.Vertrekdatum.ToString(culture.DateTimeFormat.ShortDatePattern));
	        // With nl-NL the format "€ #0.00" uses a decimal comma and no thousands separator, so
	        // 1234.5 becomes "€ 1234,50" and null becomes "€ 0,00".
	        mvrBericht = mvrBericht.Replace("<Totaalbedrag>",
	            reservering.TotaalInclusiefBtw.GetValueOrDefault().ToString("€ #0.00", culture));
	        return mvrBericht;
	    }

	    /// <summary>
	    /// Sends the filled template to the customer's address, with Contactpersoon as the display
	    /// name, through the SendGrid gateway.
	    /// </summary>
	    private async Task SendMailToCustomer(Klant klant, string mvrOnderwerp, string mvrBericht, InstellingenOnline mvrInstelling)
	    {
            using (var mvrMail = new MailMessage())
            {
                // With no own address, or when mailing in the name of the configured address, a
                // fixed sender address is used with the configured name, and replies go to the
                // configured address; otherwise that address is the sender.
                if (string.IsNullOrWhiteSpace(mvrInstelling.EmailAdres) || mvrInstelling.InNameOf)
                {
                    mvrMail.From = new MailAddress("noreply@garrofen.example", mvrInstelling.EmailNaam);
                    if (!string.IsNullOrWhiteSpace(mvrInstelling.EmailAdres))
                        mvrMail.ReplyToList.Add(new MailAddress(mvrInstelling.EmailAdres, mvrInstelling.EmailNaam));
                }
                else
                {
                    mvrMail.From = new MailAddress(mvrInstelling.EmailAdres, mvrInstelling.EmailNaam);
                }

                if (!string.IsNullOrWhiteSpace(mvrInstelling.EmailAdres))
                    mvrMail.ReplyToList.Add(new MailAddress(mvrInstelling.EmailAdres));

                mvrMail.To.Add(new MailAddress(klant.Email, klant.Contactpersoon));

                mvrMail.Subject = mvrOnderwerp;
                mvrMail.Body = mvrBericht;
                // UTF-8 keeps accented characters and the euro sign in the subject and body
                // intact.
                mvrMail.BodyEncoding = Encoding.UTF8;
                mvrMail.SubjectEncoding = Encoding.UTF8;
                await _sendGridGateway.SendMailAsync(mvrMail);
            }
	    }

	    /// <summary>
	    /// Sends a plain-text summary of the guest and the booking to the configured address,
	    /// followed by a copy of the message sent to the guest.
	    /// </summary>
	    private async Task SendMailToGarrofenUser(Klant klant, Reservering reservering, string mvrOnderwerp, string mvrBericht, InstellingenOnline mvrInstelling, Garrofen.Data.Models.Land country, ReserveringRegel acc, CultureInfo culture)
	    {
            using (var mvrMail = new MailMessage())
            {
                mvrMail.From = new MailAddress("info@garrofen.example", "Garrofen webservices");
                // Without a configured address the mail gets no recipient in this method.
                if (!string.IsNullOrWhiteSpace(mvrInstelling.EmailAdres))
                    mvrMail.To.Add(new MailAddress(mvrInstelling.EmailAdres, mvrInstelling.EmailNaam));

                // Replies to this mail go to the guest, so the receiver can answer the booking
                // directly.
                if (!string.IsNullOrWhiteSpace(klant.Email))
                    mvrMail.ReplyToList.Add(klant.Email);

                mvrMail.Subject = "Online boeking Garrofen.example: " + mvrOnderwerp;

                mvrMail.Body = $"Er is een nieuwe reservering gemaakt via {reservering.Bron}.{Environment.NewLine}{Environment.NewLine}Gegevens gast:{Environment.NewLine}";
                mvrMail.Body += $"Naam: {klant.Contactpersoon}{Environment.NewLine}";
                mvrMail.Body += $"Adres: {klant.Adres}{Environment.NewLine}";
                mvrMail.Body += $"Postcode: {klant.Postcode}{Environment.NewLine}";
                mvrMail.Body += $"Plaats: {klant.Woonplaats}{Environment.NewLine}";
                mvrMail.Body += $"Land: {country.Landnaam}{Environment.NewLine}";
                mvrMail.Body += $"Email: {klant.Email}{Environment.NewLine}";
                mvrMail.Body += $"Telefoon: {klant.TelefoonThuis}{Environment.NewLine}";
                mvrMail.Body += $"Mobiel: {klant.TelefoonMobiel}{Environment.NewLine}{Environment.NewLine}";
                mvrMail.Body += $"Gegevens reservering: {Environment.NewLine}";

                // The accommodation line is left out when the reservation has no visible unit
                // line.
                if (acc != null)
	                mvrMail.Body += $"Accommodatie: {acc.Omschrijving}{Environment.NewLine}";
                
                mvrMail.Body += $"Aantal personen: {reservering.AantalPersonen.ToString()}{Environment.NewLine}";
                mvrMail.Body += $"Aankomst: {reservering.Aankomstdatum.ToString(culture.DateTimeFormat.ShortDatePattern)}{Environment.NewLine}";
                mvrMail.Body += $"Vertrek: {reservering.Vertrekdatum.ToString(culture.DateTimeFormat.ShortDatePattern)}{Environment.NewLine}";
                mvrMail.Body += $"Totaalbedrag: {reservering.TotaalInclusiefBtw.GetValueOrDefault().ToString("€ #0.00", culture)}{Environment.NewLine}{Environment.NewLine}";
                // mvrBericht is the already filled template, so this copy matches what the guest
                // received, placeholders included.
                mvrMail.Body += $"Het volgende bericht is naar de gast verstuurd:{Environment.NewLine}------------------------------------------------------{Environment.NewLine}{mvrBericht}";

                mvrMail.BodyEncoding = Encoding.UTF8;
                mvrMail.SubjectEncoding = Encoding.UTF8;
                await _sendGridGateway.SendMailAsync(mvrMail);
            }
	    }
    }
}
