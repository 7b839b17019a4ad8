/*
 * Imports one booking from an external booking system into the local reservation store. The
 * handler fetches the booking's details over HTTP and looks up a live local reservation by its
 * external booking number. It then deletes that reservation on cancellation, mails the operator to
 * apply a change by hand, or builds a new reservation through the stateful reservation controller
 * (create, fill customer and rows, calculate, save). Every notification mail goes through SendGrid
 * and is throttled by a cache entry keyed on the booking id. The booking is marked as synced at
 * the source only after the chosen branch finishes without throwing.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Business.Services;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Gateways.Interfaces.SendGrid;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using ServiceStack.Caching;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public partial class ImportReservationFromWebhoteliersRequestHandler : IHandleAsync<ImportReservationFromWebhoteliersRequest>
    {
        private readonly IUnitOfWork _UnitOfWork;
        private readonly IAccommodationController _accommodationController;
        private readonly IBookingPeriodController _bookingperiodController;
        /// <summary>
        /// Stateful controller: Create or Read selects the reservation that later Wijzig, Delete
        /// and Update calls act on, so calls on it must stay in order.
        /// </summary>
        private readonly IReserveringBeheerController _reserveringController;
        private readonly ICustomerController _customerController;
        private readonly ILog _Logger;
        private readonly ICountryController _countryController;
        private readonly ICostsController _costController;
        private readonly IProvideFreeAccommodation _provideFreeAccommodation;
        private readonly ISettingsController _settingsController;
        /// <summary>
        /// Holds one entry per booking id that all mail methods share to suppress repeat mails.
        /// </summary>
        private readonly ICacheClient _CacheClient;
        private readonly ISendGridGateway _sendGridGateway;
        /// <summary>
        /// Medium-timeout client that is passed to the static fetch and mark-synced calls in
        /// Handle.
        /// </summary>
        private readonly System.Net.Http.HttpClient _httpClient;

        /// <summary>
        /// Maps the booking's numeric board code to a readable name for the memo. A code missing
        /// from this table adds no memo line.
        /// </summary>
        private readonly Dictionary<int, string> _BoardTypes = new Dictionary<int, string>()
        {
            {0, "No board or N/A"},
            {1, "All inclusive"},
            {2, "American"},
            {3, "Bed & breakfast"},
            {4, "Buffet breakfast"},
            {5, "Caribbean breakfast"},
            {6, "Continental breakfast"},
            {7, "English breakfast"},
            {8, "European plan"},
            {9, "Family plan"},
            {10, "Full board"},
            {11, "Full breakfast"},
            {12, "Half board"},
            {13, "As brochured"},
            {14, "Room only"},
            {15, "Self catering"},
            {16, "Bermuda"},
            {17, "Dinner bed and breakfast plan"},
            {18, "Family American"},
            {19, "Breakfast"},
            {20, "Modified"},
            {21, "Lunch"},
            {22, "Dinner"},
            {23, "Breakfast & lunch"},
        };

        /// <summary>
        /// The HTTP client is fetched once here from the provider, while the logger is created for
        /// the runtime type.
        /// </summary>
        public ImportReservationFromWebhoteliersRequestHandler(IUnitOfWork unitOfWork,
            IAccommodationController accommodationController,
            IBookingPeriodController bookingperiodController,
            IReserveringBeheerController reserveringController,
            ICountryController countryController,
            ICustomerController customerController,
            ICostsController costController,
            IProvideFreeAccommodation provideFreeAccommodation,
            ISettingsController settingsController,
            ICacheClient cacheClient,
            IProvideHttpClient httpClient,
            ISendGridGateway sendGridGateway)
        {
            _httpClient = httpClient.GetClient(HttpClientType.MediumTimeout);
            _costController = costController;
            _countryController = countryController;
            _customerController = customerController;
            _reserveringController = reserveringController;
            _bookingperiodController = bookingperiodController;
            _accommodationController = accommodationController;
            _provideFreeAccommodation = provideFreeAccommodation;
            _UnitOfWork = unitOfWork;
            _settingsController = settingsController;
            _CacheClient = cacheClient;
            _sendGridGateway = sendGridGateway;
            _Logger = LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// Fetches the booking's details and handles it by its state: a cancellation deletes a
        /// booking not yet invoiced (else the operator is told to cancel by hand), a change to a
        /// known booking is left to the operator, a new booking is placed on free accommodations
        /// whose TorCode is the room type (without them it is saved with status Fout). The booking
        /// is then marked synced at Webhotelier.
        /// </summary>
        public async Task Handle(ImportReservationFromWebhoteliersRequest message)
        {
            var settings = _settingsController.GetSettings();
            var data = await WebhotelierBeheerController.GetReservationDetailsAsync(settings, message.Reservation.id, _httpClient);
            // With no details there is nothing to import, and the booking is also not marked
            // synced, so it can be offered again.
            if (data == null)
                return;
            string boekingid = data.id.ToString();
            // Only rows whose IsDeleted is null count as live. If several share the external
            // number, the first one found is used.
            var existing = _UnitOfWork.Reservering.AsNoTracking().FirstOrDefault(r => r.IsDeleted == null && r.ExternReserveringnummer == boekingid);

            // A null syncType counts as empty. The match is case-insensitive, so "Cancelled" and
            // "CANCEL" both qualify, and any non-blank cancellation reason alone also counts as a
            // cancellation.
            if ((message.Reservation.syncType ?? "").ToLower().Contains("cancel") || !string.IsNullOrWhiteSpace(data.cancellation_reason))
            {
                // Only a Gedownload or Reservering status may be deleted here. Any other status
                // gets the manual-cancel mail, and a cancellation for a booking not known locally
                // does nothing.
                if (existing != null && (existing.Status == (int)ReserveringStatus.Gedownload || existing.Status == (int)ReserveringStatus.Reservering))
                {
                    // Read loads the reservation into the controller, and Delete then removes
                    // whatever was loaded, so the two calls must stay in this order.
                    _reserveringController.Read(existing.ID);
                    _reserveringController.Delete();
                    SendSuccessCancelMail(boekingid);
                }
                else if (existing != null)
                    SendFailCancelMail(boekingid);
            }
            else if (existing != null)
                SendMail(boekingid, existing.Reserveringnummer.ToString());
            else
                await ImportNew(data, boekingid);

            // Reached after every branch above, including the ones that only send mail, so each
            // booking that got this far is marked synced once.
            await WebhotelierBeheerController.MarkAsSyncedAsync(settings, message.Reservation.id, _httpClient);
        }

        private async Task ImportNew(WebhotelierClasses.Data data, string boekingid)
        {
            _Logger.Info("Importing reservation " + boekingid + " Webhotelier");
            DateTime aankomst = data.roomStay.from.Date;
            DateTime vertrek = data.roomStay.to.Date;
            var accommodations = _accommodationController.GetByTorCode(data.roomStay.roomType);
            // Free accommodations are looked up among those whose TorCode equals the booking's
            // room type, for the stay's arrival and departure dates.
            var free = await _provideFreeAccommodation.GetFreeAccommodations(accommodations.Select(a => a.ID).ToList(), aankomst, vertrek);
            // A room count of zero or less is treated as one room, which also keeps the price
            // division below from dividing by zero.
            int rooms = Math.Max(1, data.roomStay.rooms);

            // Create must come before any Wijzig call, because those calls change the reservation
            // that Create starts.
            _reserveringController.Create();
            Klant klant = _customerController.CreateCustomer(KlantType.Klant);
            // A missing client block becomes an empty one, so the fields below get default values
            // instead of throwing.
            var client = data.clientInfo ?? new WebhotelierClasses.ClientInfo();
            klant.Voornaam = client.firstName;
            klant.Achternaam = client.lastName;
            // Joins only the names that are present: "Ann" plus a null surname gives "Ann", and
            // two missing names give an empty string.
            klant.Contactpersoon = string.Join(" ", new[] { client.firstName, client.lastName }.Where(n => !string.IsNullOrEmpty(n)));
            klant.Adres = client.address;
            klant.Postcode = client.postal;
            klant.Woonplaats = client.location;
            klant.TelefoonMobiel = client.tel;
            klant.Email = client.email;
            klant.Bedrijfsnaam = client.company;
            // The country is matched by name. When nothing matches, Land keeps whatever value
            // CreateCustomer gave it.
            var land = await _countryController.FetchByName(client.country);
            if (land != null)
                klant.Land = land.ID;
            // The customer returned by UpdateCustomer replaces the local one, and it is the object
            // passed to WijzigKlant.
            klant = _customerController.UpdateCustomer(klant);

            // Set before the edits below and cleared just before the single explicit Bereken call
            // further down.
            _reserveringController.DisableBereken = true;
            _reserveringController.WijzigKlant(klant, true);
            _reserveringController.WijzigAankomstDatum(aankomst);
            _reserveringController.WijzigVertrekDatum(vertrek);
            _reserveringController.WijzigBron(data.bookInfo?.source ?? "Webhotelier");
            _reserveringController.WijzigExternReserveringsnummer(boekingid);
            // Adults are summed over all rooms, for example 2 and 1 give 3. When there is no rooms
            // list, one adult is used.
            _reserveringController.WijzigAantalVolwassen(data.rooms?.Sum(r => r.adults) ?? 1, false);
            // The memo holds one line per non-blank item: rate name, board name, client remarks
            // and special requests, in that order.
            _reserveringController.WijzigMemo(string.Join(Environment.NewLine, new[] { data.roomStay.rateName,
                _BoardTypes.TryGetValue(data.roomStay.board, out var board) ? board : null, client.remarks, data.special_requests }.Where(t => !string.IsNullOrWhiteSpace(t))));

            // The stay's total is spread evenly over the rooms booked.
            decimal roomPrice = (decimal)(data.pricing?.price ?? 0) / rooms;
            // Ends as the id of the last room placed, or null if none was free. It is passed to
            // the cost lookup for the extras.
            int? accommodatieId = null;
            // Places at most the number of rooms booked. With 1 free room and 2 booked, one room
            // is added here and the booking is still marked Fout below.
            foreach (var id in free.Take(rooms))
            {
                // Each placed room gets the per-room price and its row is locked. For example, a
                // price of 300 over 3 rooms gives 100 per row.
                int row = _reserveringController.AddAccommodatie(id, false, null, null, false);
                _reserveringController.WijzigEenheidPrijs(row, roomPrice);
                _reserveringController.LockRow(row, true);
                accommodatieId = id;
            }
            foreach (var extra in data.extras ?? new List<WebhotelierClasses.Extra>())
            {
                int row = _reserveringController.AddReserveringRegel(RegelSoort.Kosten);
                // When no cost matches the extra's name, the row keeps the name as its description
                // but gets no code.
                var cost = _costController.GetByCodeOrDescription(extra.name, accommodatieId);
                if (cost != null)
                    _reserveringController.WijzigCode(row, cost);
                _reserveringController.WijzigOmschrijving(row, extra.name);
                _reserveringController.WijzigAantal(row, extra.quantity);
                // The extra's price is a line total split into a unit price, so 30 for a quantity
                // of 3 gives 10. A quantity of 0 uses the whole price as the unit price.
                _reserveringController.WijzigEenheidPrijs(row, extra.quantity == 0 ? extra.price : extra.price / extra.quantity);
            }

            // The try/finally resets this flag even when calculation or Update throws.
            _reserveringController.DisableNotify = true;
            try
            {
                _reserveringController.DisableBereken = false;
                _reserveringController.Bereken();
                _reserveringController.BerekenBetaaldatums();
                // Placed only if there were enough free rooms for every room booked. Otherwise the
                // reservation is still saved, with status Fout, and the operator is mailed.
                bool placed = free.Count >= rooms;
                _reserveringController.Reservering.Status = placed ? (int)ReserveringStatus.Gedownload : (int)ReserveringStatus.Fout;
                _reserveringController.Update(UpdateCheckAction.Conflicts, false, true);
                if (!placed)
                    SendMail(boekingid);
            }
            finally
            {
                _reserveringController.DisableNotify = false;
            }
        }

        /// <summary>
        /// Runs the same live-row query as the existence check in Handle, but returns only whether
        /// a match exists.
        /// </summary>
        private bool DoesReservationExists(string id)
        {
            string reserveringId = id;
            return _UnitOfWork.Reservering.AsNoTracking().Any(r =>
                r.IsDeleted == null &&
                r.ExternReserveringnummer == reserveringId);
        }

        /// <summary>
        /// Tells the operator that a new booking could not be placed and is saved with status Fout.
        /// </summary>
        private void SendMail(string boekingid)
        {
            // The cache key is the bare booking id, shared by every mail method here. Any mail for
            // a booking therefore blocks all other mails for that id for 25 hours, whatever their
            // kind.
            string eerderCache = _CacheClient.Get<string>(boekingid);
            if (String.IsNullOrWhiteSpace(eerderCache))
            {
                // The entry is added before sending, so if sending throws, no second mail for this
                // booking goes out until the entry expires.
                _CacheClient.Add(boekingid, boekingid, DateTime.Now.AddHours(25));
                //stuur mail
                InstellingenOnline SettingsOnline = _settingsController.GetSettingsOnline();
                System.Net.Mail.MailMessage mail = new System.Net.Mail.MailMessage();
                mail.From = new System.Net.Mail.MailAddress("info@garrofen.example");
                // The recipient's address and display name come from the online settings.
                mail.To.Add(new System.Net.Mail.MailAddress(SettingsOnline.EmailAdres, SettingsOnline.EmailNaam));
                mail.Subject = "Fout bij importeren boeking Webhoteliers";
                mail.Body =
                    $"Beste Garrofen gebruiker,{Environment.NewLine}Er kon een boeking met id {boekingid} vanuit Webhoteliers niet geplaatst worden. Probeer ruimte vrij te maken in het planbord zodat de reservering alsnog geplaatst kan worden.{Environment.NewLine}{Environment.NewLine}De boeking is te vinden onder de Downloads met de status 'Fout'. U kunt na het maken van ruimte deze boeking verder verwerken op de juiste accommodatie.{Environment.NewLine}{Environment.NewLine}Met vriendelijke groet,{Environment.NewLine}Garrofen.example";
                _sendGridGateway.SendMail(mail);
            }
        }

        /// <summary>
        /// Sent when an already imported booking arrives again without a cancellation, asking the
        /// operator to apply the changes by hand.
        /// </summary>
        private void SendMail(string boekingid, string reserveringnummer)
        {
            string eerderCache = _CacheClient.Get<string>(boekingid);
            if (String.IsNullOrWhiteSpace(eerderCache))
            {
                _CacheClient.Add(boekingid, boekingid, DateTime.Now.AddHours(25));
                //stuur mail
                InstellingenOnline SettingsOnline = _settingsController.GetSettingsOnline();
                System.Net.Mail.MailMessage mail = new System.Net.Mail.MailMessage();
                mail.From = new System.Net.Mail.MailAddress("info@garrofen.example");
                mail.To.Add(new System.Net.Mail.MailAddress(SettingsOnline.EmailAdres, SettingsOnline.EmailNaam));
                mail.Body =
                    $"Beste Garrofen gebruiker,{Environment.NewLine}Er kon een boeking met Webhoteliers ID {boekingid}, en reserveringnummer {reserveringnummer} vanuit SmartHOTEL niet aangepast worden. Voer de wijzigingen handmatig door.{Environment.NewLine}{Environment.NewLine}Met vriendelijke groet,{Environment.NewLine}Garrofen.example";
                mail.Subject = "Webhoteliers boeking aanpassen";
                _sendGridGateway.SendMail(mail);
            }
        }

        /// <summary>
        /// Sent when a cancelled booking exists locally with a status that may not be deleted
        /// automatically.
        /// </summary>
        private void SendFailCancelMail(string boekingid)
        {
            string eerderCache = _CacheClient.Get<string>(boekingid);
            if (String.IsNullOrWhiteSpace(eerderCache))
            {
                _CacheClient.Add(boekingid, boekingid, DateTime.Now.AddHours(25));
                //stuur mail
                InstellingenOnline SettingsOnline = _settingsController.GetSettingsOnline();
                System.Net.Mail.MailMessage mail = new System.Net.Mail.MailMessage();
                mail.From = new System.Net.Mail.MailAddress("info@garrofen.example");
                mail.To.Add(new System.Net.Mail.MailAddress(SettingsOnline.EmailAdres, SettingsOnline.EmailNaam));
                mail.Body =
                    $"Beste Garrofen gebruiker,{Environment.NewLine}Er kon een boeking met Webhotelier ID {boekingid} vanuit SmartHOTEL niet automatisch geannuleerd worden. Voer de annulering handmatig door.{Environment.NewLine}{Environment.NewLine}Met vriendelijke groet,{Environment.NewLine}Garrofen.example";
                mail.Subject = "Webhotelier boeking annuleren";
                _sendGridGateway.SendMail(mail);
            }
        }

        /// <summary>
        /// Sent after a cancelled booking has been deleted locally.
        /// </summary>
        private void SendSuccessCancelMail(string boekingid)
        {
            string eerderCache = _CacheClient.Get<string>(boekingid);
            if (String.IsNullOrWhiteSpace(eerderCache))
            {
                _CacheClient.Add(boekingid, boekingid, DateTime.Now.AddHours(25));
                //stuur mail
                InstellingenOnline SettingsOnline = _settingsController.GetSettingsOnline();
                System.Net.Mail.MailMessage mail = new System.Net.Mail.MailMessage();
                mail.From = new System.Net.Mail.MailAddress("info@garrofen.example");
                mail.To.Add(new System.Net.Mail.MailAddress(SettingsOnline.EmailAdres, SettingsOnline.EmailNaam));
                mail.Body =
                    $"Beste Garrofen gebruiker,{Environment.NewLine}Er is een boeking met Webhotelier ID {boekingid} geannuleerd en verwijderd uit Garrofen.{Environment.NewLine}{Environment.NewLine}Met vriendelijke groet,{Environment.NewLine}Garrofen.example";
                mail.Subject = "Webhotelier boeking geannuleerd";
                _sendGridGateway.SendMail(mail);
            }
        }

        /// <summary>
        /// Announces a changed booking with its local reservation number. It uses the same
        /// per-booking-id cache throttle as the other mails.
        /// </summary>
        private void SendSuccessMail(string boekingid, string reserveringnummer)
        {
            string eerderCache = _CacheClient.Get<string>(boekingid);
            if (String.IsNullOrWhiteSpace(eerderCache))
            {
                _CacheClient.Add(boekingid, boekingid, DateTime.Now.AddHours(25));
                //stuur mail
                InstellingenOnline SettingsOnline = _settingsController.GetSettingsOnline();
                System.Net.Mail.MailMessage mail = new System.Net.Mail.MailMessage();
                mail.From = new System.Net.Mail.MailAddress("info@garrofen.example");
                mail.To.Add(new System.Net.Mail.MailAddress(SettingsOnline.EmailAdres, SettingsOnline.EmailNaam));
                mail.Body =
                    $"Beste Garrofen gebruiker,{Environment.NewLine}Er is een boeking met Webhoteliers ID {boekingid}, en reserveringnummer {reserveringnummer} gewijzigd in Garrofen.{Environment.NewLine}{Environment.NewLine}Met vriendelijke groet,{Environment.NewLine}Garrofen.example";
                mail.Subject = "Webhoteliers boeking gewijzigd";
                _sendGridGateway.SendMail(mail);
            }
        }
    }
}
