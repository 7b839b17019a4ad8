/*
 * Pushes bookings to the CAT access system as cards. Handle reads the settings and picks bookings
 * that lie ahead and changed since their last send. From their travellers it builds plate lists,
 * then either updates the first card CAT still knows or inserts a new one. UpdateCard and
 * InsertCard use the same pin and reference rules and throw on any CAT error, which Handle's catch
 * turns into a log entry without saving CatLastSend. Each booking is saved and committed on its
 * own, so one failure leaves earlier saves in place.
 */
using CatControlSystems;
using System;
using System.Collections.Generic;
using Garrofen.Messaging.Interfaces;
using System.Net.Mail;
using Garrofen.Data.Interfaces;
using ServiceStack.Logging;
using Garrofen.Business.Requests;
using System.Net.Mime;
using MailMessage = System.Net.Mail.MailMessage;
using System.Linq;
using Garrofen.Data.Models;
using Garrofen.Gateways.Interfaces.SendGrid;
using Garrofen.Business.Interfaces;
using Garrofen.Events;
using Garrofen.Events.Accommodations;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// The request's contents are not read; the settings and the database alone decide the work.
    /// </summary>
    public class SyncCatRequestHandler : IHandle<SyncCatRequest>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ILog _logger;
        private readonly IEmailController _emailController;
        private readonly ISettingsController _settingsController;

        public SyncCatRequestHandler(IUnitOfWork unitOfWork, IEmailController emailController, ISettingsController settingsController)
        {
            _unitOfWork = unitOfWork;
            _emailController = emailController;
            _settingsController = settingsController;
            _logger = LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// With online sync on, gives each booking still to come or under way that changed since
        /// its last send and has number plates a card with the settings' card type, as the CAT
        /// screen does: the first card of CatCodes is updated when CAT knows it, else a new card is
        /// made and its number added to CatCodes. A booking that fails is logged and sent again next
        /// time.
        /// </summary>
        public void Handle(SyncCatRequest message)
        {
            var instelling = _settingsController.GetSettings();
            // Nothing is done, and nothing logged, unless online sync is on and both URL and
            // relation API key are filled in.
            if (!instelling.CatSyncOnline || string.IsNullOrWhiteSpace(instelling.CatUrl) || string.IsNullOrWhiteSpace(instelling.CatRelationApiKey))
            {
                return;
            }
            // One controller instance serves every booking in this run.
            var catController = new CatControlSystemsController();
            // Only the Id is set; it is passed to inserts and copied onto updated cards.
            var cardtype = new Cardtype { Id = instelling.CatCardTypeId };
            var today = DateTime.Today;
            // Selection: not deleted, status outside the released set, departure today or later,
            // and never sent or changed after the last send. A booking changed at 10:00 and last
            // sent at 09:00 is picked; one sent at 11:00 is not. Customer and travellers are
            // loaded up front because the card calls read them.
            var reserveringen = _unitOfWork.Reservering.IncludeOptimized(r => r.Klant).IncludeOptimized(r => r.ReserveringReiziger)
                .FindWhere(r => r.IsDeleted == null && !GetBookedPeriodsHander.Released.Contains(r.Status) && r.Vertrekdatum >= today
                                && (r.CatLastSend == null || r.DatumtijdLaatstGewijzigd > r.CatLastSend))
                .ToList();
            foreach (var reservering in reserveringen)
            {
                var plates = reservering.ReserveringReiziger.Where(p => !string.IsNullOrWhiteSpace(p.Kenteken))
                    .Select(p => new Kenteken { Id = p.ID, KentekenNr = p.Kenteken }).ToList();
                // A booking with no plates is skipped without touching CatLastSend, so it is
                // checked again on each run until a plate is added.
                if (!plates.Any())
                {
                    continue;
                }
                try
                {
                    // CatCodes holds comma-separated card numbers; null counts as empty.
                    var codes = reservering.CatCodes ?? string.Empty;
                    // A leading comma gives an empty first entry, so the first non-blank entry is
                    // taken: ",1234,5678" gives "1234".
                    var cardnr = codes.Split(',').FirstOrDefault(c => !string.IsNullOrWhiteSpace(c));
                    var existing = cardnr == null ? null : catController.SelectCard(instelling.CatUrl, instelling.CatRelationApiKey, cardnr);
                    // A card CAT cannot find, or returns with an error, leads to a new card whose
                    // number replaces cardnr.
                    if (existing == null || existing.Commandresult.Any(x => x.Error != null))
                    {
                        cardnr = InsertCard(plates, instelling, catController, reservering, cardtype);
                    }
                    else
                    {
                        // The card CAT returned is sent back, so fields not set here keep their
                        // CAT values; only the card type is forced to the current setting.
                        var card = existing.Commandresult.First().Card;
                        card.Cardtypeid = cardtype.Id;
                        UpdateCard(plates, instelling, catController, card, reservering);
                    }
                    // A number already present is not added twice. On an empty CatCodes the first
                    // card gives ",1234", which the blank filter above copes with.
                    if (!codes.Split(',').Contains(cardnr))
                    {
                        reservering.CatCodes = codes + "," + cardnr;
                    }
                    reservering.CatLastSend = DateTime.Now;
                    _unitOfWork.Reservering.UpdateWithoutDateTime(reservering);
                    _unitOfWork.Commit();
                }
                catch (Exception e)
                {
                    // The exception is logged with the booking number, and CatLastSend keeps its
                    // old value.
                    _logger.Error("CAT sync of reservation " + reservering.Reserveringnummer + " failed", e);
                }
            }
        }

        /// <summary>
        /// Sends the card back with the booking's dates, customer name, reference, plates and pin,
        /// and throws if any command result carries an error.
        /// </summary>
        private void UpdateCard(List<Kenteken> plates, InstellingBase instelling, CatControlSystemsController catController, Card cardtoUpdate, Reservering reservering)
        {
            // The pin starts as HcontrolPin read as an int. The settings can switch it to the
            // reservation or invoice number, falling back to HcontrolPin when that number is null;
            // ReservationNumber with Reserveringnummer 812 gives pin 812.
            int action = int.Parse(reservering.HcontrolPin);
            if (instelling.CatPinNumberType == CatPinNumberType.ReservationNumber)
                action = reservering.Reserveringnummer ?? action;
            else if (instelling.CatPinNumberType == CatPinNumberType.InvoiceNumber)
                action = reservering.Factuurnummer ?? action;
            // The reference is the invoice number, else the reservation number, else 0.
            Result r = catController.UpdateCard(instelling.CatUrl, instelling.CatRelationApiKey, cardtoUpdate, reservering.Aankomstdatum, reservering.Vertrekdatum, reservering.Klant.Aanhef,
            reservering.Klant.Voornaam, reservering.Klant.Achternaam, (reservering.Factuurnummer ?? reservering.Reserveringnummer ?? 0).ToString(), plates.ToArray(), action.ToString());
            if (r.Commandresult.Any(x => x.Error != null))
            {
                throw new Exception("Foutmelding van CAT:" + Environment.NewLine + String.Join(Environment.NewLine, r.Commandresult.Select(x => x.Error.Message)));
            }

        }

        /// <summary>
        /// Creates a card under the given card type with the same pin and reference rules as
        /// UpdateCard. It returns the card number from the first command result, or null when CAT
        /// returns no results.
        /// </summary>
        private string InsertCard(List<Kenteken> plates, InstellingBase instelling, CatControlSystemsController catController, Reservering reservering, Cardtype cardtype)
        {
            int action = int.Parse(reservering.HcontrolPin);
            if (instelling.CatPinNumberType == CatPinNumberType.ReservationNumber)
                action = reservering.Reserveringnummer ?? action;
            else if (instelling.CatPinNumberType == CatPinNumberType.InvoiceNumber)
                action = reservering.Factuurnummer ?? action;

            Result r = catController.InsertCard(instelling.CatUrl, instelling.CatRelationApiKey, cardtype.Id, reservering.Aankomstdatum, reservering.Vertrekdatum, reservering.Klant.Aanhef,
            reservering.Klant.Voornaam, reservering.Klant.Achternaam, (reservering.Factuurnummer ?? reservering.Reserveringnummer ?? 0).ToString(), plates.ToArray(), action.ToString());

            if (r.Commandresult.Any(x => x.Error != null))
            {
                throw new Exception("Foutmelding van CAT:" + Environment.NewLine + String.Join(Environment.NewLine, r.Commandresult.Select(x => x.Error.Message)));
            }

            return r.Commandresult.FirstOrDefault()?.Card.Cardnr;
        }        
    }

}
