/*
 * Takes an external channel's reservation request and handles it in one of two ways. When
 * SendToQueue is set, it picks a free accommodation that matches the request, turns the message
 * into a ChannelReservation and places it on the new-reservations storage queue. The time span
 * sent with it is derived from the time already spent. Otherwise it builds the reservation
 * directly through the reservation controller, whose state carries across the calls. It creates
 * the customer, picks the accommodation, sets dates and guests, recalculates, then overrides the
 * accommodation line's unit price with an adjusted figure and saves.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Business.Services;
using Garrofen.Data;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Gateways.Interfaces;
using Garrofen.Gateways.Interfaces.ChannelManagers;
using Garrofen.Gateways.Interfaces.SendGrid;
using Garrofen.Gateways.Interfaces.StorageQueue;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using Newtonsoft.Json;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Diagnostics;
using System.Globalization;
using System.Linq;
using System.Text;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Async handler that IHandleAsync registration routes SubmitAtLeisureReservationRequest
    /// messages to; it returns a SubmitReservationResult that carries the saved reservation only on
    /// the direct path.
    /// </summary>
    public class SubmitAtLeisureReservationRequestHandler : IHandleAsync<SubmitAtLeisureReservationRequest, SubmitReservationResult>
    {
        private readonly IAccommodationController _accommodationController;
        /// <summary>
        /// Holds the reservation being built on the direct path; every Wijzig, Add and Update call
        /// below works on that one shared reservation.
        /// </summary>
        private readonly IReserveringBeheerController _controller;
        /// <summary>
        /// Chooses among candidate accommodation IDs by availability for a date range; the queue
        /// path uses its async list form, the direct path its single-ID form.
        /// </summary>
        private readonly IProvideFreeAccommodation _provideFreeAccommodation;
        private readonly IUnitOfWork _UnitOfWork;
        private readonly ICustomerController _customerController;
        private readonly ILog _Logger;
        private readonly ISettingsController _settingsController;
        private readonly ICostsController _costController;
        private readonly ICountryController _countryController;
        private readonly IActionController _actionController;
        private readonly ILanguageController _languageController;
        /// <summary>
        /// Resolved once from the provider in the constructor, so every queued message goes to the
        /// NewReservations queue.
        /// </summary>
        private readonly IStorageQueueGateway _newReservationsQueue;

        public SubmitAtLeisureReservationRequestHandler(IReserveringBeheerController controller, ICustomerController customerController, IUnitOfWork unitOfWork, IDispatcher dispatcher, ISettingsController settingsController, ICostsController costController, ICountryController countryController, IActionController actionController, IAccommodationController accommodationController, IProvideFreeAccommodation provideFreeAccommodation, ICreatePaymentProvider paymentcreator, ILanguageController languageController, ISendGridGateway sendgridGateway, IStorageQueueGatewayProvider queueProvider)
        {
            _actionController = actionController;
            _countryController = countryController;
            _costController = costController;
            _settingsController = settingsController;
            // Logger is keyed on the concrete runtime type.
            _Logger = LogManager.GetLogger(GetType());
            _customerController = customerController;
            _controller = controller;
            _UnitOfWork = unitOfWork;
            _accommodationController = accommodationController;
            _provideFreeAccommodation = provideFreeAccommodation;
            _languageController = languageController;
            _newReservationsQueue = queueProvider.GetQueue(StorageQueueGatewayType.NewReservations);
        }

        /// <summary>
        /// Entry point; the SendToQueue flag picks the branch, and only the direct branch is
        /// wrapped in the logging try/catch.
        /// </summary>
        public async Task<SubmitReservationResult> Handle(SubmitAtLeisureReservationRequest message)
        {
            // The password is masked only while the message is logged, then restored, because the
            // accommodation lookups below compare against the real value.
            var productPartnerPassword = message.ProductPartnerPassword;
            message.ProductPartnerPassword = "*******";
            _Logger.InfoNoSampling("SubmitReservationRequestHandler", message);
            message.ProductPartnerPassword = productPartnerPassword;
            // Zero means no accommodation has been chosen yet; the direct path also treats a zero
            // result from the availability provider as failure.
            var accommodationIdToUse = 0;
            // add to queue
            if (message.SendToQueue)
            {
                // Measures only this handler's work; the total time budget below adds the
                // message's own ElapsedMilliseconds.
                var sw = new Stopwatch();
                sw.Start();

                // Candidates must match the partner code, partner password and unit code, be
                // available online and not be deleted.
                var accommodations = _UnitOfWork.Accommodatie.FindWhere(a => a.ATLUsername == (message.ProductPartnerCode) && a.ATLPassword == (message.ProductPartnerPassword) && a.ATLCode == (message.UnitId) && a.OnlineBeschikbaar == true && a.IsDeleted == null).Select(a => a.ID);
                // With pets, the candidate set is replaced by a stricter query that also requires
                // pets to be allowed and enough pet capacity.
                if (message.NumberOfPets > 0)
                {
                    accommodations = _UnitOfWork.Accommodatie.FindWhere(a => a.ATLUsername == (message.ProductPartnerCode) && a.ATLPassword == (message.ProductPartnerPassword) && a.ATLCode == (message.UnitId) && a.OnlineBeschikbaar == true && a.IsDeleted == null && a.HuisdierenToegestaan && a.AantalHuisdieren >= (message.NumberOfPets)).Select(a => a.ID);
                }

                // Dates must be exactly yyyy-MM-dd under the invariant culture; anything else
                // throws a FormatException before anything is queued.
                var idsOfAccommodations = await _provideFreeAccommodation.GetFreeAccommodations(accommodations.ToList(), DateTime.ParseExact(message.ArrivalDate, "yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture), DateTime.ParseExact(message.DepartureDate, "yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture));

                if (idsOfAccommodations.Count == 0)
                {
                    throw new Exception("No accommodation available");
                }

                // The count check above guarantees a real ID here, and the first free candidate is
                // taken.
                accommodationIdToUse = idsOfAccommodations.FirstOrDefault();
                var reservation = new ChannelReservation();
                // The password is masked and not restored, so the serialized OriginalXml and the
                // rest of this branch only ever see the mask.
                message.ProductPartnerPassword = "*******";
                reservation.OriginalXml = JsonConvert.SerializeObject(message);
                reservation.Status = ChannelReservationStatus.NEW;
                reservation.Start = DateTime.ParseExact(message.ArrivalDate, "yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture);
                reservation.End = DateTime.ParseExact(message.DepartureDate, "yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture);
                reservation.CreationDate = DateTime.UtcNow;
                reservation.ReceivedAt = DateTime.UtcNow;
                reservation.ChannelType = Garrofen.Gateways.Interfaces.ChannelManagers.ChannelType.AtLeisure;
                // HotelCode carries the database name of the current unit of work.
                reservation.HotelCode = _UnitOfWork.DatabaseName;
                reservation.Id = message.LeisureBookingId;
                reservation.Source = "Belvilla";
                reservation.Rooms = new[] { new ChannelRoom
                {
                    // The room code comes from the message's AccommodationId as given, not from
                    // the free accommodation chosen above.
                    RoomCode = message.AccommodationId,
                } };
                reservation.Customer = new ChannelPerson
                {
                    CityName = message.CustomerCity,
                    AddressLine = message.CustomerAddress,
                    CompanyName = "",
                    CountryCode = message.CustomerCountry,
                    Email = message.CustomerEmail,
                    GivenName = message.CustomerFirstname,
                    Surname = message.CustomerLastname,
                    PhoneNumber = message.CustomerTelephone,
                    PostalCode = message.CustomerZipcode,
                };

                sw.Stop();
                _Logger.Info($"SubmitReservationRequestHandler took {sw.ElapsedMilliseconds + message.ElapsedMilliseconds}");
                // An 8000 ms budget minus the time already spent, halved with integer division.
                // For example, 300 ms here plus 1700 ms upstream gives (8000 - 2000) / 2 = 3000
                // ms. With 7700 ms spent the result is 150 and queueing proceeds; with 7800 ms or
                // more it is 100 or less.
                var msToTakeToExecute = (8000 - ((sw.ElapsedMilliseconds) + (message.ElapsedMilliseconds))) / 2;
                if (msToTakeToExecute <= 100)
                {
                    // Exceeding the budget aborts before queueing, so no message is added.
                    throw new Exception("$SubmitReservationRequestHandler took too long");
                }

                var timeSpan = TimeSpan.FromMilliseconds(msToTakeToExecute);
                _Logger.Info($"SubmitReservationRequestHandler timeout {timeSpan.Milliseconds}");
                // The payload is a JSON array holding this single reservation, and the computed
                // time span is passed along with it. The returned result is empty.
                await _newReservationsQueue.AddMessageAsync(JsonConvert.SerializeObject(new[] { reservation }), null, timeSpan);
                return new SubmitReservationResult();
            }

            // Any failure in the direct path is logged as fatal and rethrown unchanged.
            try
            {
                // Starts a new reservation inside the controller; all following controller calls
                // act on it.
                _controller.Create();
                // maak een nieuwe klant aan
                var customer = _customerController.CreateCustomer(KlantType.Klant);
                customer.Aanhef = message.CustomerTitle;
                customer.Voornaam = message.CustomerFirstname;
                customer.Achternaam = message.CustomerLastname;
                var nameParts = new[] { message.CustomerTitle, message.CustomerFirstname, message.CustomerLastname };
                // Empty or null name parts are skipped, so a missing title with "Jan" and "Smit"
                // gives "Jan Smit" with no leading space.
                customer.Contactpersoon = string.Join(" ", nameParts.Where(s => !string.IsNullOrEmpty(s)));
                customer.Adres = message.CustomerAddress;
                customer.Woonplaats = message.CustomerCity;
                var country = await _countryController.FetchByTwoCharacterCodeAsync(message.CustomerCountry);
                // An unknown country code leaves the customer's country unset instead of failing.
                if (country != null)
                {
                    customer.Land = country.ID;
                }

                var languages = await _languageController.AllLanguages();
                // The loop does not stop at the first match, so the last language whose code
                // matches case-insensitively wins. CustomerLanguage is lowercased on every pass,
                // so it must be set.
                foreach (var taal in languages)
                {
                    if (!string.IsNullOrWhiteSpace(taal.Code) && taal.Code.ToLower() == (message.CustomerLanguage.ToLower()))
                    {
                        customer.Taal = taal.ID;
                    }
                }

                customer.Email = message.CustomerEmail;
                customer.TelefoonThuis = message.CustomerTelephone;
                customer.Postcode = message.CustomerZipcode;
                // The customer returned from the update is the one attached to the reservation
                // below.
                customer = _customerController.UpdateCustomer(customer);

                var accommodationLookup = _accommodationController.GetByAtlCode(message.UnitId);
                // Candidates are narrowed in memory to those carrying the partner credentials from
                // the message.
                accommodationLookup = accommodationLookup.Where(a => a.ATLUsername == message.ProductPartnerCode && a.ATLPassword == message.ProductPartnerPassword).ToList();
                if (message.NumberOfPets > 0)
                {
                    accommodationLookup = accommodationLookup.Where(a => a.HuisdierenToegestaan && a.AantalHuisdieren >= message.NumberOfPets).ToList();
                }

                // A single candidate is used as is, without an availability check; zero or several
                // candidates go to the availability provider.
                if (accommodationLookup.Count == 1)
                {
                    accommodationIdToUse = accommodationLookup.FirstOrDefault().ID;
                }
                else
                {
                    accommodationIdToUse = _provideFreeAccommodation.GetFreeAccommodation(
                        accommodationLookup.Select(a => a.ID).ToList(),
                        DateTime.ParseExact(message.ArrivalDate, "yyyy-MM-dd", CultureInfo.InvariantCulture),
                        DateTime.ParseExact(message.DepartureDate, "yyyy-MM-dd", CultureInfo.InvariantCulture)
                        );
                }

                // A zero ID from either route means nothing fits, and the exception is logged and
                // rethrown by the catch below.
                if (accommodationIdToUse == 0)
                {
                    throw new Exception("No accommodation available");
                }

                // Calculation is switched off while fields are changed one by one, so no
                // recalculation runs per change; it is turned back on before the single
                // Herberekenen call.
                _controller.DisableBereken = true;
                _controller.DisableBerekenRegel = true;
                _controller.WijzigKlant(customer, true);
                // The status is set directly on the reservation, not through a Wijzig method.
                _controller.Reservering.Status = (int)ReserveringStatus.Gedownload;
                _controller.WijzigAankomstDatum(DateTime.ParseExact(message.ArrivalDate, "yyyy-MM-dd", CultureInfo.InvariantCulture));
                _controller.WijzigVertrekDatum(DateTime.ParseExact(message.DepartureDate, "yyyy-MM-dd", CultureInfo.InvariantCulture));
                _controller.WijzigAantalVolwassen((message.NumberOfAdults), false);
                _controller.WijzigAantalKind((message.NumberOfChildren), false);
                _controller.WijzigAantalJongeren((message.NumberOfYouths), false);
                _controller.WijzigAantalBaby((message.NumberOfBabies), false);
                _controller.WijzigAantalHuisdier((message.NumberOfPets));
                _controller.WijzigExternReserveringsnummer(message.LeisureBookingId);
                _controller.WijzigBron("@Leisure");

                var reserveringRegel = _controller.AddAccommodatie(accommodationIdToUse, true);
                // The dates are applied again now that the accommodation line exists.
                _controller.WijzigAankomstDatum(DateTime.ParseExact(message.ArrivalDate, "yyyy-MM-dd", CultureInfo.InvariantCulture));
                _controller.WijzigVertrekDatum(DateTime.ParseExact(message.DepartureDate, "yyyy-MM-dd", CultureInfo.InvariantCulture));

                // Notifications stay disabled for the rest of the method, including the final
                // Update.
                _controller.DisableNotify = true;
                _controller.DisableBereken = false;
                _controller.DisableBerekenRegel = false;
                _controller.Herberekenen();
                // After recalculation, the accommodation line's index is looked up again by
                // accommodation and line kind, and that index addresses the line from here on.
                reserveringRegel = _controller.Reservering.ReserveringRegel.FindIndex(a => a.Accommodatie == accommodationIdToUse && a.RegelSoort == RegelSoort.Accommodatie);

                var accommodation = accommodationLookup.FirstOrDefault(a => a.ID == accommodationIdToUse);
                var touroperators = await _customerController.GetTouroperators();
                // Takes the first enabled tour operator whose name or channel manager code
                // contains either channel name from the literals, case-insensitively. If none
                // matches, an empty name is passed to the action lookup and the tour operator is
                // left unchanged.
                var touroperator = touroperators.Where(t => !t.Disabled && (t.Naam.ToLower().Contains("belvilla") || t.ChannelManagerCode.ToLower().Contains("belvilla") || t.Naam.ToLower().Contains("@leisure") || t.ChannelManagerCode.ToLower().Contains("@leisure"))).FirstOrDefault();
                List<Actie> actions = _actionController.GetCurrentActionWithoutCoupon(accommodationIdToUse, _controller.Reservering.Aankomstdatum, _controller.Reservering.Vertrekdatum, _controller.Reservering.Datum ?? DateTime.Now, _controller.Reservering.Baby ?? 0, _controller.Reservering.Kind ?? 0, _controller.Reservering.Senior ?? 0, touroperator == null ? "" : touroperator.Naam);
                // Keeps only actions whose stored record is not a discount and is flagged for this
                // channel; the ID query runs once per action.
                actions = actions.Where(a => _UnitOfWork.Actie.FindWhere(d => d.IsKorting == false && d.MeenemenInBellVillaTor == true).Select(d => d.ID).ToList().Contains(a.ID)).ToList();
                var discounts = _actionController.GetCurrentDiscounts(_controller.Reservering.Aankomstdatum, _controller.Reservering.Vertrekdatum, _controller.Reservering.Datum ?? DateTime.Now);
                discounts = discounts.Where(a => _UnitOfWork.Actie.FindWhere(d => a.IsKorting == true && d.MeenemenInBellVillaTor == true).Select(d => d.ID).ToList().Contains(a.ID)).ToList();
                // Only the filtered non-discount actions are attached to the accommodation line;
                // the discounts are used in the price calculation only.
                _controller.WijzigActies(reserveringRegel, actions.Select(a => a.ID).ToList());
                decimal accommodationPrice;
                // If the price calculation throws for any reason, the line's current unit price is
                // used instead.
                try
                {
                    accommodationPrice = _controller.BepaalAccommodatiePrijs(_controller.Reservering.ReserveringRegel[reserveringRegel], accommodation, _controller.Reservering.Aankomstdatum, _controller.Reservering.Vertrekdatum, actions, discounts, null, null, null).Prijs.Price;

                }
                catch (Exception)
                {
                    accommodationPrice = (decimal)(_controller.Reservering.ReserveringRegel[reserveringRegel].EenheidPrijs);
                }

                // The controller's own calculation text is kept so it can be appended after the
                // new breakdown.
                var oldCalculation = _controller.Reservering.ReserveringRegel[reserveringRegel].Calculation;
                var newCalculation = new StringBuilder();
                newCalculation.AppendLine("<div>");
                newCalculation.AppendLine($"Original price: {accommodationPrice}</br>");
                // Percentage add-on: a price of 1000 with an add-on of 5 gives 1000 + 1000 / 100 *
                // 5 = 1050. decimal.Round rounds to a whole number, with midpoints going to the
                // even neighbour.
                if (accommodation.ATLToeslagIsPercentage)
                {
                    newCalculation.AppendLine($"Add-on calculation: {accommodationPrice} + (({accommodationPrice} / 100) * {accommodation.ATLToeslag})</br>");
                    accommodationPrice = decimal.Round(accommodationPrice + (accommodationPrice / 100 * accommodation.ATLToeslag));
                }
                else
                {
                    // Fixed add-on: 1000 + 25.5 = 1025.5, which rounds to 1026. The text line is
                    // written after the price has been updated.
                    accommodationPrice = decimal.Round(accommodationPrice + accommodation.ATLToeslag);
                    newCalculation.AppendLine($"Add-on calculation: {accommodationPrice} + {accommodation.ATLToeslag}</br>");
                }

                newCalculation.AppendLine($"Price after Add-on: {accommodationPrice}</br>");

                // Haal de instellingen op
                var settings = await _settingsController.GetSettingsAsync();

                // The commission line is always written to the breakdown, but the deduction only
                // happens when the setting asks for it.
                newCalculation.AppendLine($"Remove commission calculation: {accommodationPrice} - (({accommodationPrice} / 100) * {accommodation.ATLCommission})</br>");
                if (settings.BellVillaZonderCommissie)
                {
                    // With 1050 and a commission of 20, the result is 1050 - 210 = 840; this
                    // amount is not rounded.
                    accommodationPrice = accommodationPrice - (accommodationPrice / 100 * accommodation.ATLCommission);
                }

                newCalculation.AppendLine($"Price after removing commission: {accommodationPrice}</br>");

                // Only cost lines under the parent of the accommodation line are checked, and only
                // those marked to be taken out of the rent are subtracted.
                if (_controller.Reservering.ReserveringRegel[reserveringRegel].Parent != null)
                {
                    foreach (var kostenregel in _controller.Reservering.ReserveringRegel[reserveringRegel].Parent.SubRegels)
                    {
                        if (kostenregel.Extrakosten.HasValue)
                        {
                            var cost = _costController.GetById(kostenregel.Extrakosten.Value);
                            if (cost.IngebrepenBijHuur == InbegrepenBijHuur.UitHuurHalen)
                            {
                                // The inclusive or exclusive amount is subtracted according to the
                                // VAT setting; for example, 840 minus a 50 cost line gives 790.
                                if (settings.PrijzenInclusiefBtw)
                                {
                                    accommodationPrice = accommodationPrice - kostenregel.PrijsInclusief;
                                }
                                else
                                {
                                    accommodationPrice = accommodationPrice - kostenregel.PrijsExclusief;
                                }

                                newCalculation.AppendLine($"Price after removing cost {cost.Code}: {accommodationPrice}</br>");
                            }
                        }
                    }
                }
                newCalculation.AppendLine("</div>");
                // The breakdown is HTML, with the controller's earlier calculation appended after
                // a rule.
                newCalculation.AppendLine($"</br>Original price calculation<hr>{oldCalculation}");
                newCalculation.AppendLine("</div>");
                // The adjusted price is written first; the calculation text is then replaced and
                // the line is locked.
                _controller.WijzigEenheidPrijs(reserveringRegel, accommodationPrice);
                _controller.Reservering.ReserveringRegel[reserveringRegel].Calculation = newCalculation.ToString();
                _controller.LockRow(reserveringRegel, true);
                if (touroperator != null)
                {
                    _controller.WijzigTouroperator(touroperator);
                }

                // The reservation object is referenced before Update, and the result returns that
                // same reference.
                var oldATLReservation = _controller.Reservering;
                _Logger.Debug("SubmitReservationBefore", _controller.Reservering);
                // Saves the reservation.
                _controller.Update(UpdateCheckAction.Refresh, false, true, true);
                _Logger.Debug("SubmitReservationAfter", _controller.Reservering);
                var result = new SubmitReservationResult()
                {
                    Reservering = oldATLReservation,
                };

                return result;
            }
            catch (Exception ex)
            {
                _Logger.Fatal("Fout bij opslaan reservering", ex);
                throw;
            }
        }
    }
}
