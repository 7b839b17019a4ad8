/*
 * Posts a point-of-sale ticket onto a reservation as cost lines. Handle parses the reservation id,
 * loads the booking through the shared reservation controller and, when the booking sends register
 * tickets to a separate invoice, switches to an order reservation that it finds or creates by
 * external number. It then adds one text line and one locked cost line per ticket detail, saves
 * with checks and notifications off, and writes an audit record with before and after JSON. The
 * controller holds the current reservation between calls, so Read or Create must come before line
 * edits and Update must come last.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Lightspeed;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using HotelConcepts.Web.XmlPos.DataContracts;
using ServiceStack.Logging;
using System;
using System.Data.Entity;
using System.Data.Entity.Validation;
using System.Linq;
using System.Threading.Tasks;
using Z.EntityFramework.Plus;
using Garrofen.ReserveringsProgramma;

namespace Garrofen.Business.Handlers {
    /// <summary>
    /// Handles ChargeReservationRequest and returns 1 once the ticket is saved; failures are logged
    /// and rethrown rather than returned as a value.
    /// </summary>
    public class ChargeReservationRequestHandler : IHandleAsync<ChargeReservationRequest, int>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _unitOfWork;
        private readonly IReserveringBeheerController _controller;
        private readonly ISettingsController _settings;
        private readonly IAuditHelper _auditController;

        public ChargeReservationRequestHandler(IUnitOfWork unitOfWork, IReserveringBeheerController controller, ISettingsController settings, IAuditHelper auditController)
        {
            _unitOfWork = unitOfWork;
            _controller = controller;
            _settings = settings;
            _auditController = auditController;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task<int> Handle(ChargeReservationRequest message)
        {
            var i = _settings.GetSettingsExtended();
            _log.Info("ChargeReservationRequestHandler " + i.Naam, message);
            // A blank online time zone setting falls back to "W. Europe Standard Time"; an unknown
            // id makes FindSystemTimeZoneById throw before any work is done.
            var tijdZone = string.IsNullOrWhiteSpace(_settings.GetSettingsOnline().TijdZone) ? TimeZoneInfo.FindSystemTimeZoneById("W. Europe Standard Time") : TimeZoneInfo.FindSystemTimeZoneById(_settings.GetSettingsOnline().TijdZone);
            var vandaag = TimeZoneInfo.ConvertTimeFromUtc(DateTime.UtcNow, tijdZone);
            // Shifting back four hours moves early-morning tickets to the previous day: a ticket
            // at 02:30 local time gets 22:30 of the day before, and that date drives the external
            // number, the arrival date and the invoice date.
            var factuurdatum = vandaag.AddHours(-4);

            var reservingNummer = 0;
            var subnummer = string.Empty;
            // An id such as "1234.5" splits into reservation 1234 and subnumber "5"; a non-numeric
            // part makes Int32.Parse throw here, outside the try block, so the handler's own
            // logging is skipped.
            if (message.ReservationId.Contains("."))
            {
                reservingNummer = Int32.Parse(message.ReservationId.Substring(0, message.ReservationId.IndexOf(".")));
                subnummer = message.ReservationId.Substring(message.ReservationId.IndexOf(".")+1, message.ReservationId.Length -(message.ReservationId.IndexOf(".")+1));
            }
            else
            {
                reservingNummer = Int32.Parse(message.ReservationId);
            }

            _controller.DisableAddEmptyRegel = true;
            _controller.Read(reservingNummer);
            _controller.RemoveEmptyRegels();

            // Read before the controller may switch to an order reservation below, so this flag
            // still describes the original booking when the invoice step runs.
            var aparteFactuurNaarNieuweFactuur = _controller.Reservering.CashRegisterTicketsToNewInvoice;

            if (_controller.Reservering.CashRegisterTicketsToNewInvoice)
            {
                // Maak nieuwe order reservering op basis van boeking
                var externReserveringnummer = string.IsNullOrWhiteSpace(subnummer) ?
                    $"Eijsink.{factuurdatum.ToString("yyyyMMdd")}{reservingNummer}" :
                    $"Eijsink.{reservingNummer}.{subnummer}";

                // Both the "Eijsink." and "Pos." forms are searched, but only the "Pos." form is
                // given to new order reservations. Without a subnumber, reservation 1234 becomes
                // "Pos." plus the shifted date plus "1234", one per day; with subnumber "5" it is
                // "Pos.1234.5" whatever the day.
                var externReserveringnummerNew = string.IsNullOrWhiteSpace(subnummer) ?
                    $"Pos.{factuurdatum.ToString("yyyyMMdd")}{reservingNummer}" :
                    $"Pos.{reservingNummer}.{subnummer}";

                // FirstOrDefaultAsync yields 0 when no reservation matches, which selects the
                // create branch.
                var returnId = await _unitOfWork.Reservering.FindWhere(r => r.ExternReserveringnummer == externReserveringnummer || r.ExternReserveringnummer == externReserveringnummerNew).Select(r => r.ID).FirstOrDefaultAsync();
                if (returnId == 0)
                {
                    _controller.CreateOrderReservering(reservingNummer);
                    _controller.WijzigAankomstDatum(factuurdatum.Date);
                    _controller.WijzigVertrekDatum(factuurdatum.AddDays(1));
                    _controller.WijzigExternReserveringsnummer(externReserveringnummerNew);                
                }
                else
                {
                    _controller.Read(returnId);
                    // Past 200 lines, the existing order reservation gets a time suffix on its
                    // external number. This ticket is still added to it, but later lookups no
                    // longer match it, so the next ticket creates a fresh one.
                    if (_controller.Reservering.ReserveringRegel.Count > 200)
                    {
                        // Er bestaat al een pos reservering, en bon is te groot
                        _controller.WijzigExternReserveringsnummer(externReserveringnummerNew + $"_{factuurdatum:HH:mm:ss}");
                    }
                }
            }

            try
            {
                // Snapshot taken before any line is added so the audit record can show the
                // reservation as it was.
                var origineel = StringUtils.ToJsonString(_controller.Reservering);

                var regelOmschrijving = string.IsNullOrWhiteSpace(i.NuvopoDescription) ? "- Op rekening gezet -" : i.NuvopoDescription;

                var regelId = -1;

                // Afwijkende omschrijving
                regelId = _controller.AddReserveringRegel(RegelSoort.Tekst);
                // With subnumber "5" the text reads like "- Op rekening gezet - 5 31-01-2024";
                // without one it holds two spaces before the date.
                _controller.WijzigOmschrijving(regelId, regelOmschrijving + " " + subnummer + " " + factuurdatum.ToString("dd-MM-yyyy"));

                foreach (var item in message.TicketDetails)
                {
                    _log.Info("ChargeReservationRequestHandler " + i.Naam + ": ticket", item);

                    regelId = _controller.AddReserveringRegel(RegelSoort.Kosten);

                    // Koppeling artikelnummer
                    var koppeling = await _unitOfWork.ExtraKosten.FindAll().IncludeOptimizedByPath("ExtraKostenLand").IncludeOptimizedByPath("ExtraKostenPrijs").Join(
                    _unitOfWork.ExtraKostenLand.FindAll(), e => e.ID, l => l.ExtraKosten, (e, l) => new { e, l })
                    .Where(h => h.e.IsDeleted == null && (h.e.Code == item.RevenueGroup || h.e.Code.ToLower() == item.Description.ToLower())).Select(h => h.e).FirstOrDefaultAsync();
                    // The first search matches an active extra-cost article whose code equals the
                    // revenue group or equals the description ignoring case. Only when that finds
                    // nothing is the country-level description compared.
                    if (koppeling == null)
                    {
                        koppeling = await _unitOfWork.ExtraKosten.FindAll().IncludeOptimizedByPath("ExtraKostenLand").IncludeOptimizedByPath("ExtraKostenPrijs").Join(
                        _unitOfWork.ExtraKostenLand.FindAll(), e => e.ID, l => l.ExtraKosten, (e, l) => new { e, l })
                        .Where(h => h.e.IsDeleted == null && h.l.Omschrijving.ToLower() == item.Description.ToLower()).Select(h => h.e).FirstOrDefaultAsync();
                    }

                    // Fallback order is the article, then the Geen, Laag, Hoog and Overig register
                    // lists, each tested by substring containment of the revenue group; the first
                    // hit sets the code.
                    if (koppeling != null)
                    {
                        _controller.WijzigCode(regelId, koppeling);
                    }
                    else if (i.CashRegisterGeen.ToLower().Contains(item.RevenueGroup.ToLower()))
                    {
                        _controller.WijzigCode(regelId, i.NuvoposGeen.Value);
                    }
                    else if (i.CashRegisterLaag.ToLower().Contains(item.RevenueGroup.ToLower()))
                    {
                        _controller.WijzigCode(regelId, i.NuvoposLaag.Value);
                    }
                    else if (i.CashRegisterHoog.ToLower().Contains(item.RevenueGroup.ToLower()))
                    {
                        _controller.WijzigCode(regelId, i.NuvoposHoog.Value);
                    }
                    else if (i.CashRegisterOverig.ToLower().Contains(item.RevenueGroup.ToLower()))
                    {
                        _controller.WijzigCode(regelId, i.NuvoposOverig.Value);
                    }
                    else
                    {
                        // Lines with zero quantity or zero amount stay without a code instead of
                        // failing. The exception below reaches the general catch before Update, so
                        // nothing from this ticket is saved.
                        if (item.Quantity != 0 && item.Amount != 0)
                        {
                            _log.Fatal("tra: " + item.Description + " (Revenuegroup " + item.RevenueGroup + ")");
                            throw new Exception("Geen koppeling gevonden voor: " + item.Description + " (Revenuegroup " + item.RevenueGroup + ")");
                        }
                    }

                    _controller.WijzigOmschrijving(regelId, item.Description);

                    // Amount is in cents and keeps its sign, while quantity is made positive and
                    // zero becomes 1 to avoid dividing by zero. Amount -1500 with quantity -3
                    // gives quantity 3 and unit price -5.00.
                    if (item.Quantity < 0)
                        item.Quantity = (item.Quantity * -1);
                    if (item.Quantity == 0)
                        item.Quantity = 1;

                    _controller.WijzigEenheidPrijs(regelId, (item.Amount / 100m) / item.Quantity);
                    _controller.WijzigAantal(regelId, item.Quantity);
                    _controller.WijzigTermijn(regelId, null);

                    _controller.LockRow(regelId, true);
                }

                // An invoice is only made in separate-invoice mode and only once, when the target
                // reservation has no invoice date yet.
                if (aparteFactuurNaarNieuweFactuur && !_controller.Reservering.Factuurdatum.HasValue)
                {
                    _controller.WijzigFactuurDatum(factuurdatum);
                    _controller.MaakFactuur(factuurdatum);
                }

                _controller.DisableNotify = true;
                // Notifications are switched off first, and this save skips checks, history and
                // invoicing. This call persists every line added above.
                _controller.Update(UpdateCheckAction.NoCheck, strict: false, ignoreHistory: true, ignoreFacturatie: true);

                // Runs after Update, so a newly created order reservation is audited with the ID
                // the save gave it.
                _auditController.AddAuditRecord(CrudAction.Update, BusinessType.Reservering, origineel, StringUtils.ToJsonString(_controller.Reservering), _controller.Reservering.ID, "Added ticket from POS: " + message.Ticketnumber);

                return 1;
            }
            catch (DbEntityValidationException e)
            {
                _log.Fatal($"{$"ChargeReservationRequestHandler fout: {e}"}", e);
                // Writes each entity's failed properties as "name - message" lines, one line per
                // validation error.
                _log.FatalFormat("{0}{1}Validation errors:{1}{2}", e, Environment.NewLine, e.EntityValidationErrors.Select(r =>
                     string.Join(Environment.NewLine, r.ValidationErrors.Select(v =>
                         string.Format("{0} - {1}",
                             v.PropertyName,
                             v.ErrorMessage)))));
                // A bare throw keeps the original stack trace for the caller.
                throw;
            }
            catch (Exception e)
            {
                _log.Fatal($"ChargeReservationRequestHandler fout: {e}".ToString(), e);
                throw;
            }
        }

    }

}
