/*
 * Takes a booking change from a channel manager and applies it to the matching local reservation,
 * or dispatches an import request when no match is found. Modify does the work: it finds the
 * reservation and loads it into the reservation controller. It then pairs existing accommodation
 * lines with incoming price entries and checks availability, rewrites the customer, travellers and
 * lines, recalculates and saves. Only after that does it acknowledge receipt and mail the
 * operator. Handle supplies the channel-specific lookup, import request, acknowledgment and mails,
 * so Modify can run with other ones. The two mail helpers share one cache entry per channel
 * booking id.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Business.Services;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Gateways.Interfaces.SendGrid;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Globalization;
using System.Linq;
using System.Net.Mail;
using System.Text;
using System.Threading.Tasks;
using Unity;
using ServiceStack.Caching;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// The reservation controller field carries the booking being edited from Read through Update,
    /// so two Modify calls running at once on one instance would share that state.
    /// </summary>
    public class ProcessModificationFromCubilisRequestHandler : IHandleAsync<ProcessModificationFromCubilisRequest>
    {
        private readonly IUnitOfWork _UnitOfWork;
        private readonly ISettingsController _settingsController;
        private readonly ICustomerController _customerController;
        private readonly IAccommodationController _accommodationController;
        private readonly IBookingPeriodController _bookingperiodController;
        private readonly ServiceStack.Logging.ILog _Logger;
        private readonly ICountryController _countryController;
        private readonly ICostsController _costController;
        private readonly IProvideFreeAccommodation _provideFreeAccommodation;
        public const string NOIMPORT = "NOIMPORT";
        private readonly IReserveringBeheerController _reserveringController;
        /// <summary>
        /// Used only as a mail throttle: an entry keyed by the channel booking id marks that a mail
        /// for that booking was already sent.
        /// </summary>
        private readonly ICacheClient _CacheClient;
        /// <summary>
        /// Resolves a fresh IDispatcher each time a change has to be imported as a new booking.
        /// </summary>
        private readonly IUnityContainer _container;
        private readonly ISendGridGateway _sendGridGateway;

        public ProcessModificationFromCubilisRequestHandler(IUnitOfWork unitOfWork, ISettingsController settingsController,
            ICustomerController customerController, IAccommodationController accommodationController,
            IBookingPeriodController bookingperiodController, IReserveringBeheerController reserveringController,
            ICountryController countryController, ICostsController costController, IProvideFreeAccommodation provideFreeAccommodation, ICacheClient cacheClient, IUnityContainer container, ISendGridGateway sendGridGateway)
        {
            _container = container;
            _sendGridGateway = sendGridGateway;
            _costController = costController;
            _countryController = countryController;
            _reserveringController = reserveringController;
            _bookingperiodController = bookingperiodController;
            _accommodationController = accommodationController;
            _customerController = customerController;
            _settingsController = settingsController;
            _UnitOfWork = unitOfWork;
            _provideFreeAccommodation = provideFreeAccommodation;
            _CacheClient = cacheClient;

            _Logger = ServiceStack.Logging.LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// Mails the operator, at the address in the online settings, that a channel booking could
        /// not be changed and must be edited by hand. It sends nothing if a cache entry already
        /// exists for boekingid.
        /// </summary>
        private void SendMail(string boekingid, string reserveringnummer)
        {
            var cacheResult = _CacheClient.Get<string>(boekingid);

            if (string.IsNullOrWhiteSpace(cacheResult)) {
                // The entry is written before sending and expires after 25 hours. Because
                // SendSuccessMail uses the same key, sending either mail suppresses both for that
                // booking id until then.
                _CacheClient.Add<string>(boekingid, boekingid, DateTime.Now.AddHours(25));

                InstellingenOnline instellingenOnline = _settingsController.GetSettingsOnline();
                MailMessage msg = new MailMessage();

                msg.From = new MailAddress("info@garrofen.nl");
                msg.To.Add(new MailAddress(instellingenOnline.EmailAdres, instellingenOnline.EmailNaam));

                msg.Body = string.Format("Beste Garrofen gebruiker," + Environment.NewLine +
    "Er kon een boeking met Cubilis ID {0}, en reserveringnummer {1} vanuit Cubilis niet aangepast worden. Voer de wijzigingen handmatig door." + Environment.NewLine + Environment.NewLine +
    "Met vriendelijke groet," + Environment.NewLine +
    "Garrofen.nl", boekingid, reserveringnummer);
                msg.Subject = "Cubilis boeking aanpassen";

                _sendGridGateway.SendMail(msg);
            }
        }

        /// <summary>
        /// Success counterpart of SendMail, with the same recipient and the same 25-hour cache key.
        /// If a failure mail for this booking id went out earlier in the window, this mail is
        /// skipped.
        /// </summary>
        private void SendSuccessMail(string boekingid, string reserveringnummer)
        {
            var cacheResult = _CacheClient.Get<string>(boekingid);

            if (string.IsNullOrWhiteSpace(cacheResult))
            {
                _CacheClient.Add<string>(boekingid, boekingid, DateTime.Now.AddHours(25));

                InstellingenOnline instellingenOnline = _settingsController.GetSettingsOnline();
                MailMessage msg = new MailMessage();

                msg.From = new MailAddress("info@garrofen.nl");
                msg.To.Add(new MailAddress(instellingenOnline.EmailAdres, instellingenOnline.EmailNaam));

                msg.Body = string.Format("Beste Garrofen gebruiker," + Environment.NewLine +
    "Er is een boeking met Cubilis ID {0}, en reserveringnummer {1} gewijzigd in Garrofen." + Environment.NewLine + Environment.NewLine +
    "Met vriendelijke groet," + Environment.NewLine +
    "Garrofen.nl", boekingid, reserveringnummer);
                msg.Subject = "Cubilis boeking gewijzigd";

                _sendGridGateway.SendMail(msg);
            }
        }

        /// <summary>
        /// Treats the text as a whole number of hundredths: every comma and dot is stripped, the
        /// digits are parsed and the result is divided by 100. "125.00" becomes 12500 and then
        /// 125.00, while "7" becomes 0.07. Empty, blank or unparsable input returns 0.
        /// </summary>
        private decimal StringToDecimal(string value)
        {
            if (string.IsNullOrWhiteSpace(value)) {
                return 0;
            }
            decimal d;
            string noDotsValue = value.Replace(",", string.Empty).Replace(".", string.Empty);
            // TryParse runs with the current culture. After the strip, only a sign, digits and
            // surrounding whitespace are left for it to read.
            if (decimal.TryParse(noDotsValue, out d)) {
                return d / 100;
            }
            return 0;
        }

        /// <summary>
        /// Undoes text whose UTF-8 bytes were read as Latin-1. Each character is turned back into
        /// the byte it stood for, and those bytes are read again as UTF-8. For example "Ã©" becomes
        /// bytes C3 A9, which decode to "é". Plain ASCII comes back unchanged, and null returns
        /// null.
        /// </summary>
        private string DecodeUTF8String(string utf8Str)
        {
            if (utf8Str == null) {
                return null;
            }

            Encoding iso = Encoding.GetEncoding("ISO-8859-1");
            Encoding utf8 = System.Text.Encoding.UTF8;
            byte[] bytes = utf8.GetBytes(utf8Str);
            // Characters outside Latin-1 have no byte here and become '?'.
            byte[] isoBytes = Encoding.Convert(utf8, iso, bytes);
            UTF8Encoding dec = new System.Text.UTF8Encoding();
            // This decoder does not throw on invalid sequences; byte runs that are not valid UTF-8
            // come out as replacement characters.
            return dec.GetString(isoBytes);
        }

        /// <summary>
        /// Finds the local, non-deleted reservation for a channel booking without tracking it in
        /// the unit of work. Modify uses the result only for its ID, status, customer ID and
        /// number.
        /// </summary>
        private async Task<Reservering> GetReserving(Business.Interfaces.Models.ReservationDetails reservering)
        {
            // Only the account whose online settings email matches this value gets a second
            // lookup. All other accounts match on the external reservation number alone.
            if (_settingsController.GetSettingsOnline().EmailAdres?.ToLower() == "booking@holidaypark.example")
            {
                DateTime aankomst = DateTime.Parse(reservering.arrival).Date;
                // The departure is the arrival date plus duration days, so an arrival on day D
                // with duration "3" gives D+3. Malformed dates or durations throw here.
                DateTime vertrek = DateTime.Parse(reservering.arrival).Date.AddDays(int.Parse(reservering.duration));

                var res = await (_UnitOfWork.Reservering.AsNoTracking().FirstOrDefaultAsync(r => r.IsDeleted == null && r.ExternReserveringnummer == reservering.resnr));
                if (res == null)
                {
                    // This fallback finds reservations whose memo mentions the channel number and
                    // whose arrival and departure fall on the same calendar days.
                    res = await (_UnitOfWork.Reservering.AsNoTracking().FirstOrDefaultAsync(r => r.IsDeleted == null && ( r.Memo.Contains(reservering.resnr) && DbFunctions.TruncateTime(r.Aankomstdatum) == aankomst && DbFunctions.TruncateTime(r.Vertrekdatum) == vertrek)));
                }
                return res;
            }
            // Same match as the first query above, run synchronously.
            return _UnitOfWork.Reservering.AsNoTracking().FirstOrDefault(r => r.IsDeleted == null && r.ExternReserveringnummer == reservering.resnr);
        }

        public Task Handle(ProcessModificationFromCubilisRequest message)
        {
            // Wires the channel-specific pieces into Modify. A miss becomes an import request
            // built from the same reservation and source, and receipt is acknowledged through
            // CubilisBeheerController.NotifyRecieved with the current settings.
            return Modify(message.Reservation, message.Source, GetReserving,
                new ImportReservationFromCubilisRequest() { Reservation = message.Reservation, Source = message.Source },
                () => CubilisBeheerController.NotifyRecieved(message.Reservation.resnr, _settingsController.GetSettings()),
                SendMail, SendSuccessMail);
        }

        /// <summary>
        /// Applies a channel's change to the booking that find returns; without one the change is
        /// imported as new through importAsNew. notify acknowledges receipt to the channel, and
        /// failMail/successMail tell the operator (SmartHOTEL uses this with its own parts).
        /// </summary>
        internal async Task Modify(Business.Interfaces.Models.ReservationDetails reservationCubilis, string source,
            Func<Business.Interfaces.Models.ReservationDetails, Task<Reservering>> find, IRequest importAsNew, System.Action notify,
            System.Action<string, string> failMail, System.Action<string, string> successMail)
        {
            // Loaded up front; the tour operator list is only needed near the end, after saving
            // starts.
            InstellingBase instellingen = _settingsController.GetSettings();

            List<Touroperator> tourOperators = await _customerController.GetTouroperators();
            List<BookedPeriod> periods = new List<BookedPeriod>();

            int accCount = 0;

            // When no reservation matches, the change is dispatched as an import and Modify
            // returns without calling notify or either mail itself.
            var reservation = await find(reservationCubilis);
            if (reservation == null)
            {
                using (var dispatcher = _container.Resolve<IDispatcher>())
                {
                    await dispatcher.DispatchAsync(importAsNew);
                }
                return;
            }

            // Only confirmed, option, request and overdue-request bookings are changed. Any other
            // status sends the failure mail and acknowledges receipt without editing anything.
            var reseringStatus = (ReserveringStatus)reservation.Status;
            if (reseringStatus == ReserveringStatus.Bevestigd || reseringStatus == ReserveringStatus.Optie || reseringStatus == ReserveringStatus.Aanvraag || reseringStatus == ReserveringStatus.AanvraagOverschrijvingTermijn)
            {
                // Loads the booking into the controller; every later Reservering access and every
                // Wijzig, Add and Remove call acts on that loaded copy.
                _reserveringController.Read(reservation.ID);

                // The code field lists one room code per booked unit, separated by '|'.
                // Accommodations are fetched once per distinct code, but the duplicates stay in
                // itemcodes for the per-unit check further down.
                var itemcodes = reservationCubilis.code.Split('|').ToList();
                var accommodations = new List<Accommodatie>();
                foreach (var itemCode in itemcodes.Distinct())
                {
                    accommodations.AddRange(_accommodationController.GetByCubilisId(itemCode));
                }

                // Maps each existing line index to the incoming price that will update it. The
                // prices are scanned from the end, and a matched price is removed from the array
                // so it can neither pair with a second line nor be added as new later. For prices
                // [A,B,A] and two lines for A, the first line takes index 2, the second takes
                // index 0, and only B is left to add.
                var linesToKeep = new Dictionary<int, Interfaces.Models.Price>();
                foreach (var regel in _reserveringController.Reservering.ReserveringRegel)
                {
                    for (int i = reservationCubilis.prices.Length - 1; i >= 0; i--)
                    {
                        if (regel.Accommodatie != null)
                        {
                            if (accommodations.Any(a => a.ID == regel.Accommodatie.Value && reservationCubilis.prices[i].roomCode == a.CubilisId))
                            {
                                linesToKeep.Add(_reserveringController.Reservering.ReserveringRegel.IndexOf(regel), reservationCubilis.prices[i]);
                                reservationCubilis.prices = reservationCubilis.prices.Where((val, x) => x != i).ToArray();
                                break;
                            }
                        }
                    }
                }

                // Recomputed here from the same fields as in the lookup, for use in the
                // availability checks and the line date comparisons.
                DateTime aankomst = DateTime.Parse(reservationCubilis.arrival).Date;
                DateTime vertrek = DateTime.Parse(reservationCubilis.arrival).Date.AddDays(int.Parse(reservationCubilis.duration));

                var accommodationsToBook = new List<Accommodatie>();

                foreach (var acc in accommodations)
                {
                    periods.Clear();
                    periods = await _bookingperiodController.GetBookedPeriods(acc.ID, aankomst, vertrek, false, false, false, false, false);

                    // The overlap test is strict on both ends, so a period that ends on the
                    // arrival day, or starts on the departure day, does not block the unit.
                    if (!periods.Any(p => aankomst.Date < p.Departure.Date && p.Arrival.Date < vertrek.Date)) {
                        accommodationsToBook.Add(acc);
                    }
                    // Als de eigen reservering dat accommodatie blokkeert, kan er ook een nieuwe boeking komen voor
                    // dezelfde accommodatie.
                    else if(_reserveringController.Reservering.ReserveringRegel.Any(r => r.Accommodatie == acc.ID)) {
                        accommodationsToBook.Add(acc);
                    }
                }

                // All matched units, free or not, are passed to GetAllNonBlocked below.
                List<int> accCodes = accommodations.Select(a => a.ID).ToList();

                foreach (string itemCode in itemcodes)
                {
                    // Runs once per code occurrence. When a code has no free unit, the failure
                    // mail goes out and the handler still continues. It adds any units of that
                    // code that GetAllNonBlocked reports and carries on to the save; because the
                    // mail cache is now set, the closing success mail for this booking is skipped.
                    if (!accommodationsToBook.Where(a => a.CubilisId == itemCode).Any())
                    {
                        _Logger.Fatal("Geen vrije accommodatie gevonden " + itemCode + " voor " + _settingsController.GetSettingsOnline().EmailAdres);
                        failMail(reservationCubilis.resnr, reservation.Reserveringnummer.ToString());

                        List<int> nonBlocked = _provideFreeAccommodation.GetAllNonBlocked(accCodes, aankomst, vertrek);
                        accommodationsToBook.AddRange(accommodations.Where(a => a.CubilisId == itemCode && nonBlocked.Contains(a.ID)));
                    }
                }
                
                Klant klant = _customerController.FetchByID(reservation.KlantID);
                // A first-name field of exactly "m" or "v" sets the salutation. Any other value
                // leaves the stored salutation as it was.
                if (DecodeUTF8String(reservationCubilis.clientFirstname)== "m")
                {
                    klant.Aanhef = "Dhr.";
                }
                else if (DecodeUTF8String(reservationCubilis.clientFirstname)== "v")
                {
                    klant.Aanhef = "Mevr.";
                }
                klant.Voornaam = DecodeUTF8String(reservationCubilis.clientFirstname);
                klant.Tussenvoegsel = DecodeUTF8String(reservationCubilis.clientInfix);
                klant.Achternaam = DecodeUTF8String(reservationCubilis.clientLastname);
                // Joins the non-empty parts with single spaces, so an empty infix leaves no gap:
                // salutation, first name and last name only.
                klant.Contactpersoon = string.Join(" ", (new string[] { klant.Aanhef, klant.Voornaam, klant.Tussenvoegsel, klant.Achternaam }).Where(s => !string.IsNullOrEmpty(s)));
                klant.Adres = DecodeUTF8String(reservationCubilis.clientAddress);
                klant.Woonplaats = DecodeUTF8String(reservationCubilis.clientCity);
                // The channel's single phone number fills both the home and mobile fields.
                klant.TelefoonThuis = DecodeUTF8String(reservationCubilis.clientPhone);
                klant.TelefoonMobiel = DecodeUTF8String(reservationCubilis.clientPhone);
                klant.Email = DecodeUTF8String(reservationCubilis.clientEmail);
                klant.Postcode = DecodeUTF8String(reservationCubilis.clientZipcode);
                klant.Bedrijfsnaam = DecodeUTF8String(reservationCubilis.clientCompany);

                Land country = await _countryController.FetchByName(DecodeUTF8String(reservationCubilis.clientCountry));
                // When the country name finds no match, the customer keeps the country already
                // stored.
                if (country != null)
                {
                    klant.Land = country.ID;
                }
                _customerController.UpdateCustomer(klant);
                
                // Both calculation flags are set before the edits. The line flag is cleared only
                // around each kept-line edit, and both are cleared just before the single Bereken
                // call further down.
                _reserveringController.DisableBereken = true;
                _reserveringController.DisableBerekenRegel = true;
                _reserveringController.WijzigAankomstDatum(aankomst);
                _reserveringController.WijzigVertrekDatum(vertrek);
                _reserveringController.WijzigBron(source);
                _reserveringController.WijzigExternReserveringsnummer(reservationCubilis.resnr);

                _reserveringController.WijzigAantalVolwassen(reservationCubilis.persons, false);
                _reserveringController.WijzigMemo(reservationCubilis.memo);

                // Every traveller is removed from last to first so the remaining indices stay
                // valid. They are then rebuilt from the guest list.
                for (int i = _reserveringController.Reservering.ReserveringReiziger.Count - 1; i >= 0; i--)
                {
                    _reserveringController.RemoveReiziger(i);
                }

                if (reservationCubilis.guests != null)
                {
                    foreach (var bp in reservationCubilis.guests)
                    {
                        // The birthdate must be exactly yyyy-MM-dd, or ParseExact throws and the
                        // change stops before anything is saved. An empty infix leaves a double
                        // space in the name.
                        _reserveringController.AddReiziger(bp.initials + " " + bp.infix + " " + bp.lastname, DateTime.ParseExact(bp.birthdate, "yyyy-MM-dd", CultureInfo.InvariantCulture), string.Empty, string.Empty, string.Empty, string.Empty, string.Empty, klant.Land, string.Empty, string.Empty, null);
                    }
                }

                // The loop runs backwards because linesToKeep holds the indices from before any
                // removal. Removing higher indices first keeps the lower keys pointing at the same
                // lines. Lines that found no incoming price are removed.
                for (int i = _reserveringController.Reservering.ReserveringRegel.Count - 1; i >= 0; i--)
                {
                    if (!linesToKeep.Any(l => l.Key == i))
                    {
                        _reserveringController.RemoveReserveringRegel(i);
                    }
                    else
                    {
                        var price = linesToKeep.Where(l => l.Key == i).FirstOrDefault();
                        _reserveringController.DisableBerekenRegel = false;
                        // Unlocks the row so its price and cost dates can be changed. All
                        // accommodation rows are locked again after recalculation.
                        _reserveringController.LockRow(price.Key, false);
                        _reserveringController.WijzigEenheidPrijs(price.Key, StringToDecimal(price.Value.pricePer));
                        
                        // Separate cost dates are set only when the price has both dates and
                        // either one differs from the stay. The date comes from the price, and the
                        // hour and minute come from the reservation's own arrival or departure.
                        if (price.Value.arrival != null && price.Value.departure != null && (price.Value.arrival.Value.Date != aankomst.Date || price.Value.departure.Value.Date != vertrek.Date))
                        {

                            _reserveringController.WijzigKostenVanaf(price.Key, new DateTime(price.Value.arrival.Value.Year, price.Value.arrival.Value.Month, price.Value.arrival.Value.Day, _reserveringController.Reservering.Aankomstdatum.Hour, _reserveringController.Reservering.Aankomstdatum.Minute, 0));
                            _reserveringController.WijzigKostenTotEnMet(price.Key, new DateTime(price.Value.departure.Value.Year, price.Value.departure.Value.Month, price.Value.departure.Value.Day, _reserveringController.Reservering.Vertrekdatum.Hour, _reserveringController.Reservering.Vertrekdatum.Minute, 0));
                        }
                        else
                        {
                            // Clears cost dates from an earlier version, so the line again covers
                            // the whole stay.
                            _reserveringController.WijzigKostenVanaf(price.Key, null);
                            _reserveringController.WijzigKostenTotEnMet(price.Key, null);
                        }
                        _reserveringController.DisableBerekenRegel = true;
                    }
                }

                // Only prices that matched no existing line are still in the array, and each one
                // becomes a new line.
                foreach (var price in reservationCubilis.prices)
                {
                    // Takes the first bookable unit for the room code and removes it. The units
                    // whose IDs appear in its comma-separated LinkedAccommodations are removed
                    // too, so a later price cannot book them again.
                    var accommodation = accommodationsToBook.Where(a => a.CubilisId == price.roomCode).FirstOrDefault();

                    accommodationsToBook.Remove(accommodation);

                    accommodationsToBook.RemoveAll(a => accommodation.LinkedAccommodations.Split(',').Contains(a.ID.ToString()));

                    // Price entries described as "Accommodaties" become accommodation lines. Every
                    // other description becomes a cost line, coded when a cost matches that
                    // description for the unit.
                    if (price.description == "Accommodaties")
                    {
                        var a = _reserveringController.AddAccommodatie(accommodation.ID, false, null, null, false);
                        _reserveringController.WijzigAantal(a, StringToDecimal(price.amount.ToString()));
                        _reserveringController.WijzigEenheidPrijs(a, StringToDecimal(price.pricePer.ToString()));

                        if (price.arrival != null && price.departure != null && (price.arrival.Value.Date != aankomst.Date || price.departure.Value.Date != vertrek.Date))
                        {

                            _reserveringController.WijzigKostenVanaf(a, new DateTime(price.arrival.Value.Year, price.arrival.Value.Month, price.arrival.Value.Day, _reserveringController.Reservering.Aankomstdatum.Hour, _reserveringController.Reservering.Aankomstdatum.Minute, 0));
                            _reserveringController.WijzigKostenTotEnMet(a, new DateTime(price.departure.Value.Year, price.departure.Value.Month, price.departure.Value.Day, _reserveringController.Reservering.Vertrekdatum.Hour, _reserveringController.Reservering.Vertrekdatum.Minute, 0));
                        }

                        accCount++;
                    }
                    else
                    {
                        var regelIndex = _reserveringController.AddReserveringRegel(RegelSoort.Kosten);

                        var cost = _costController.GetByCodeOrDescription(price.description, accommodation.ID);
                        if (cost != null)
                        {
                            _reserveringController.WijzigCode(regelIndex, cost);
                        }
                        _reserveringController.WijzigOmschrijving(regelIndex, price.description);
                        _reserveringController.WijzigAantal(regelIndex, StringToDecimal(price.amount.ToString()));
                        _reserveringController.WijzigEenheidPrijs(regelIndex, StringToDecimal(price.pricePer.ToString()));
                    }
                }


                // Recalculation runs once, over the final set of lines. Payment dates are computed
                // after the totals.
                _reserveringController.DisableNotify = true;
                _reserveringController.DisableBereken = false;
                _reserveringController.DisableBerekenRegel = false;
                _reserveringController.Bereken();
                _reserveringController.BerekenBetaaldatums();

                // Locks every accommodation row, including the kept rows that were unlocked for
                // editing.
                for (int i = 0; i < _reserveringController.Reservering.ReserveringRegel.Count; i++)
                {
                    if (_reserveringController.Reservering.ReserveringRegel[i].Accommodatie != null)
                    {
                        _reserveringController.LockRow(i, true);
                    }
                }

                // The tour operator is the first whose name or channel manager code equals the
                // source, ignoring case. With no match, the booking keeps its current one.
                var touroperator = tourOperators.Where(t => t.Naam.ToLower() == source.ToLower() || t.ChannelManagerCode.ToLower() == source.ToLower()).FirstOrDefault();
                if (touroperator != null)
                {
                    _reserveringController.WijzigTouroperator(touroperator);
                }

                // Saves with OverrideReservation. Receipt is acknowledged only after this call
                // returns, so if saving throws, the channel is not told the change arrived.
                _reserveringController.Update(UpdateCheckAction.OverrideReservation, false, true);
                notify();

                successMail(reservationCubilis.resnr, reservation.Reserveringnummer.ToString());
            }
            else
            {
                // The reservation number may be null here. GetValueOrDefault then puts "0" in the
                // mail.
                failMail(reservationCubilis.resnr, reservation.Reserveringnummer.GetValueOrDefault().ToString());
                notify();
            }
        }
    }
}
