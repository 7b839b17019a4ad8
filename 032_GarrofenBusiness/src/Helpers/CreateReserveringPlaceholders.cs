/*
 * Builds report placeholder objects for a set of reservations so that documents can be filled from
 * plain data rather than from entities. Each public entry point loads the requested reservations,
 * can add their source and sub reservations, and then fetches all related rows in bulk. Several of
 * these queries are batched Z.EntityFramework.Plus futures. The Fill methods attach those rows to
 * the reservation entities in memory. MapReserveringToPlaceholder then copies each reservation
 * into a ReserveringPlaceholder, builds its child placeholders, links sub reservations to their
 * source, and the entry point returns only the requested IDs. The two settings fields are written
 * at the start of every call and read during mapping, so mapping depends on an entry point running
 * first.
 */
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using InformationalReservationLinePlaceholder = Garrofen.Business.Interfaces.Models.Reports.InformationalReservationLinePlaceholder;
using ReserveringPlaceholder = Garrofen.Business.Interfaces.Models.Reports.ReserveringPlaceholder;
using ReserveringregelPlaceholder = Garrofen.Business.Interfaces.Models.Reports.ReserveringregelPlaceholder;
using Rateplan = Garrofen.Data.Models.Rateplan;
using Garrofen.Data.Interfaces;
using Garrofen.Models;
using Garrofen.ReserveringsProgramma.Controllers;
using ServiceStack.Text;
using Z.EntityFramework.Plus;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Shared;

namespace Garrofen.Business.Helpers
{
    /// <summary>
    /// Gathers reservations, their lines, travellers, payments, discounts and customers into
    /// ReserveringPlaceholder graphs. It holds per-call settings in fields, so one instance carries
    /// the state of the call that ran most recently.
    /// </summary>
    public class CreateReserveringPlaceholders : ICreateReserveringPlaceholders, IDisposable
    {
        /// <summary>
        /// Unit of work that gives the repositories used for every query in this class; Dispose
        /// disposes it.
        /// </summary>
        private readonly IUnitOfWork _unitOfWork;
        /// <summary>
        /// Supplies both settings objects, loaded again at the start of each entry point.
        /// </summary>
        private readonly ISettingsController _instellingenController;
        private readonly IArrangementPlaceHolderHelper _arrangementPlaceHolderHelper;
        /// <summary>
        /// Used only to fetch the payment methods whose names are shown on payment placeholders.
        /// </summary>
        private readonly IBookkeepingController _bookkeepingController;
        private readonly IActiePlaceHolderHelper _actiePlaceHolderHelper;
        private readonly IAccommodatiePlaceholderHelper _accommodatiePlaceholderHelper;
        private readonly IKlantPlaceholderHelper _klantPlaceholderHelper;
        /// <summary>
        /// Converts the RTF memo fields to text and is passed on to the customer and accommodation
        /// placeholder helpers.
        /// </summary>
        private readonly IRichEditDocumentServerHelper _richEditDocumentServerHelper;

        /// <summary>
        /// Privata variabel om data van deze reservering op te halen tijdens 
        /// het maken van een nieuwe reservering placeholder
        /// </summary>
        private InstellingenOnline _instellingenOnline;

        /// <summary>
        /// Privata variabel om het landcode en de bgolgrens op te halen tijdens het maken van een nieuwe reservering placeholder
        /// </summary>
        private Instelling _instellingen;

        /// <summary>
        /// Stores the injected collaborators; no queries run until an entry point is called.
        /// </summary>
        public CreateReserveringPlaceholders(
            IUnitOfWork unitOfWork, 
            ISettingsController instellingenController,
            IArrangementPlaceHolderHelper arrangementPlaceHolderHelper,
            IBookkeepingController bookkeepingController, 
            IActiePlaceHolderHelper actiePlaceHolderHelper,
            IAccommodatiePlaceholderHelper accommodatiePlaceholderHelper, 
            IKlantPlaceholderHelper klantPlaceholderHelper,
            IRichEditDocumentServerHelper richEditDocumentServerHelper)
        {
            _richEditDocumentServerHelper = richEditDocumentServerHelper;
            _accommodatiePlaceholderHelper = accommodatiePlaceholderHelper;
            _actiePlaceHolderHelper = actiePlaceHolderHelper;
            _bookkeepingController = bookkeepingController;
            _arrangementPlaceHolderHelper = arrangementPlaceHolderHelper;
            _instellingenController = instellingenController;
            _klantPlaceholderHelper = klantPlaceholderHelper;
            _unitOfWork = unitOfWork;
        }

        /// <summary>
        /// Asynchronous entry point. onlyOptionalCosts drops lines whose extra costs are always
        /// added, includeBronReservering also loads source and sub reservations, checkHideOnPrint
        /// and checkParent filter the lines, and forInvoice selects a fixed invoice line filter.
        /// The result holds placeholders only for the IDs in ids, in the order they come out of the
        /// mapping.
        /// </summary>
        public async Task<List<ReserveringPlaceholder>> CreatePlaceholdersByIdsAsync(List<int> ids, bool onlyOptionalCosts = false, bool includeBronReservering = true, bool checkHideOnPrint = true, bool checkParent = false, bool forInvoice = false)
        {
            // Both settings must be set before MapReserveringToPlaceholder runs, because the
            // portal URL, the number choice and the down payment percentage fallback read them.
            _instellingenOnline = await _instellingenController.GetSettingsOnlineAsync();
            _instellingen = await _instellingenController.GetSettingsExtendedAsync();

            // An ID with no matching row produces no placeholder, so an empty or unmatched list
            // yields an empty result.
            var reserveringen = await _unitOfWork.Reservering.FindAll()
                .Where(r => ids.Contains(r.ID))
                .ToListAsync();

            // Related reservations are loaded only so that placeholders can point to each other
            // through Bronreservering and SubReserveringen; the final filter removes them from the
            // returned list.
            if (includeBronReservering)
            {
                // reserveringen zijn delen die parent zijn
                var hoofdIds = reserveringen.Select(r => r.BronReserveringID);
                // Parents are the source reservations of the requested ones that were not
                // requested themselves and are not deleted, where a null IsDeleted means not
                // deleted.
                var parents = (await _unitOfWork.Reservering.FindAll().Where(r => hoofdIds.Contains(r.ID) && !ids.Contains(r.ID) && r.IsDeleted == null).ToListAsync()).Distinct();
                reserveringen.AddRange(parents);
                // reserveringen zijn delen die child zijn
                var childs = (await _unitOfWork.Reservering.FindAll().Where(r => r.BronReserveringID != null && ids.Contains(r.BronReserveringID.Value) && r.IsDeleted == null).ToListAsync()).Distinct();
                reserveringen.AddRange(childs);
            }

            // These ID lists are taken after parents and children are added, so related
            // reservations get their data loaded too.
            var tourOperatorIds = reserveringen.Select(r => r.TouroperatorID).Distinct().ToList();
            var reserveringIds = reserveringen.Select(r => r.ID).ToList();
            var klantIds = reserveringen.Select(r => r.KlantID).Distinct().ToList();
            var factuurKlantIds = reserveringen.Select(r => r.FactuurKlantID).Distinct().ToList();

            // Future queries are not run here; Z.EntityFramework.Plus runs all pending futures
            // together in one round trip when the first of them is enumerated, at FillTouroperator
            // below.
            var touroperators = _unitOfWork.Touroperator.AsNoTracking().Where(t => tourOperatorIds.Contains(t.ID)).Future();

            var betalingen = _unitOfWork.Betaling.AsNoTracking().Where(b => reserveringIds.Contains(b.BetalingVanReservering)).Future();

            // Customers load at once with their country and language navigation paths, which the
            // customer placeholder helper can read later.
            var klanten = await _unitOfWork.Klant.IncludeOptimizedByPath("Land1")
                .IncludeOptimizedByPath("Taal1")
                .Where(k => klantIds.Contains(k.ID))
                .ToListAsync();

            var factuurklanten = _unitOfWork.Klant.AsNoTracking().Where(k => factuurKlantIds.Contains(k.ID)).Future();

            QueryFutureEnumerable<ReserveringRegel> regels;
            QueryFutureEnumerable<InformationalReservationLine> informationalReservationLines;

            // When forInvoice is false, checkHideOnPrint false keeps every line. When it is true,
            // hidden and Credit lines are dropped, and with checkParent child lines are dropped
            // too. Because && binds tighter than ||, the three conditions form one group that only
            // applies when checkHideOnPrint is true.
            if (!forInvoice)
            {
                regels = _unitOfWork.ReserveringRegel.AsNoTracking()
                    .Where(rr => reserveringIds.Contains(rr.Reservering)
                                 && (!checkHideOnPrint || !rr.HideOnPrint && rr.RegelSoort != RegelSoort.Credit && (!checkParent || rr.ParentID == null)))
                    .Future();

                // Informational lines use the same hidden and Credit filter but have no parent
                // check.
                informationalReservationLines = _unitOfWork.InformationalReservationLines.AsNoTracking()
                    .Where(rr => reserveringIds.Contains(rr.Reservering) &&
                                 (!checkHideOnPrint || !rr.HideOnPrint && rr.RegelSoort != RegelSoort.Credit)).Future();
            }
            else
            {
                // The invoice filter ignores checkHideOnPrint and checkParent: it always drops
                // hidden lines and lines with a ParentID but keeps Credit lines.
                regels = _unitOfWork.ReserveringRegel.AsNoTracking()
                    .Where(rr => reserveringIds.Contains(rr.Reservering) && rr.HideOnPrint == false && rr.ParentID == null).Future();

                informationalReservationLines = _unitOfWork.InformationalReservationLines.AsNoTracking()
                    .Where(rr => reserveringIds.Contains(rr.Reservering) && rr.HideOnPrint == false).Future();
            }
            // Reads accommodation IDs from each reservation's ReserveringRegel collection as it
            // stands now, before FillReserveringRegels replaces it with the filtered lines.
            var accIds = reserveringen.SelectMany(r => r.ReserveringRegel.Select(rr => rr.Accommodatie)).Distinct().ToList();

            // IncludeOptimized loads each listed navigation with its own query instead of one
            // large join.
            var accommodaties = await _unitOfWork.Accommodatie
                .IncludeOptimized(a => a.ReserveringGroep)
                .IncludeOptimized(a => a.AccommodatieLand)
                .IncludeOptimized(a => a.Klant)
                .Where(r => accIds.Contains(r.ID))
                .ToListAsync();

            var reserveringreizigers = await _unitOfWork.ReserveringReiziger
                .IncludeOptimizedByPath("Land1")
                .Where(r => reserveringIds.Contains(r.Reservering)).ToListAsync();

            // A reservation can have a null ReserveringNummerId or FactuurNummerId. A null ID
            // matches no row, so its record stays null after the Fill step.
            var reserveringNummerIds = reserveringen.Select(r => r.ReserveringNummerId).ToList();

            var reserveringNummers = await _unitOfWork.ReserveringNummer.AsNoTracking().Where(rn => reserveringNummerIds.Contains(rn.ID)).ToListAsync();

            var reserveringFactuurIds = reserveringen.Select(r => r.FactuurNummerId).ToList();

            var reserveringFactuurs = await _unitOfWork.FactuurNummer.AsNoTracking().Where(rn => reserveringFactuurIds.Contains(rn.ID)).ToListAsync();

            var UsedPriceParts = await _unitOfWork.UsedPricePart.AsNoTracking().Where(u => reserveringIds.Contains(u.ReserveringID)).ToListAsync();

            AccommodatieLijstController.FillHoofdafbeelding(accommodaties, _unitOfWork);

            // The first ToList on a future runs the whole pending batch, so later ToList calls on
            // futures read results that are already loaded.
            FillTouroperator(reserveringen, touroperators.ToList());
            FillBetalingen(reserveringen, betalingen.ToList());
            // FillKlant must run before FillFactuurKlant, which copies Klant when there is no
            // separate invoice customer.
            FillKlant(reserveringen, klanten);
            FillFactuurKlant(reserveringen, factuurklanten.ToList());
            // FillReserveringRegels must run before FillAccommodaties, which walks the line
            // collection that this call sets.
            FillReserveringRegels(reserveringen, regels.ToList());
            FillAccommodaties(reserveringen, accommodaties);
            FillReserveringreiziger(reserveringen, reserveringreizigers);
            FillInformationalReservationLines(reserveringen, informationalReservationLines.ToList());
            FillReserveringNummer(reserveringen, reserveringNummers);
            FillFactuurNummer(reserveringen, reserveringFactuurs);
            FillUsedPricePart(reserveringen, UsedPriceParts);

            // Mapping reads the settings fields and the navigation properties filled above, so it
            // must come after all the Fill steps.
            var placeholders = MapReserveringToPlaceholder(reserveringen, onlyOptionalCosts);

            // Returns only the requested reservations. Their Bronreservering and SubReserveringen
            // can still point to placeholders of parents and children that were loaded but left
            // out here.
            return placeholders.Where(p=> ids.Contains(p.Id)).ToList();
        }

        /// <summary>
        /// Synchronous entry point with the same parameters and result as
        /// CreatePlaceholdersByIdsAsync. It loads no informational lines, so each
        /// InformationalReservationLines placeholder list is built from whatever the entities
        /// already hold.
        /// </summary>
        public List<ReserveringPlaceholder> CreatePlaceholdersByIds(List<int> ids, bool onlyOptionalCosts = false, bool includeBronReservering = true, bool checkHideOnPrint = true, bool checkParent = false, bool forInvoice = false)
        {
            _instellingenOnline = _instellingenController.GetSettingsOnline();
            _instellingen = _instellingenController.GetSettingsExtended();

            var reserveringen = _unitOfWork.Reservering.FindAll()
                .Where(r => ids.Contains(r.ID))
                .ToList();

            if (includeBronReservering)
            {
                // reserveringen zijn delen die parent zijn
                var hoofdIds = reserveringen.Where(r => r.BronReserveringID.HasValue && !ids.Contains(r.BronReserveringID.Value) && !r.IsDeleted.HasValue)
                    .Select(r => r.BronReserveringID)
                    .ToList();
                var parents = _unitOfWork.Reservering.FindAll().Where(r => hoofdIds.Contains(r.ID)).ToList().Distinct();
                reserveringen.AddRange(parents);
                // reserveringen zijn delen die child zijn
                var childs = _unitOfWork.Reservering.FindAll().Where(r => r.BronReserveringID != null && ids.Contains(r.BronReserveringID.Value) && !ids.Contains(r.ID) && r.IsDeleted == null).ToList().Distinct();
                reserveringen.AddRange(childs);
            }

            var tourOperatorIds = reserveringen.Select(r => r.TouroperatorID).Distinct().ToList();
            var reserveringIds = reserveringen.Select(r => r.ID).ToList();
            var klantIds = reserveringen.Select(r => r.KlantID).Distinct().ToList();
            var factuurKlantIds = reserveringen.Select(r => r.FactuurKlantID).Distinct().ToList();

            var touroperators = _unitOfWork.Touroperator.AsNoTracking().Where(t => tourOperatorIds.Contains(t.ID)).Future();

            var betalingen = _unitOfWork.Betaling.AsNoTracking().Where(b => reserveringIds.Contains(b.BetalingVanReservering)).Future();

            var klanten = _unitOfWork.Klant.IncludeOptimizedByPath("Land1")
                .IncludeOptimizedByPath("Taal1")
                .Where(k => klantIds.Contains(k.ID)).ToList();

            var factuurklanten = _unitOfWork.Klant.AsNoTracking().Where(k => factuurKlantIds.Contains(k.ID)).Future();

            QueryFutureEnumerable<ReserveringRegel> regels;

            // Same line filters as the asynchronous method: a grouped hide-on-print filter
            // normally, and a fixed hidden and parent filter for invoices.
            if (!forInvoice)
            {
                regels = _unitOfWork.ReserveringRegel.AsNoTracking().Where(rr => reserveringIds.Contains(rr.Reservering)
                                                                                 && (!checkHideOnPrint || !rr.HideOnPrint && rr.RegelSoort != RegelSoort.Credit && (!checkParent || rr.ParentID == null)))
                    .Future();
            }
            else
            {
                regels = _unitOfWork.ReserveringRegel.AsNoTracking().Where(rr => reserveringIds.Contains(rr.Reservering) && rr.HideOnPrint == false && rr.ParentID == null).Future();
            }

            var accIds = reserveringen.SelectMany(r => r.ReserveringRegel.Select(rr => rr.Accommodatie)).Distinct().ToList();

            var accommodaties = _unitOfWork.Accommodatie
                .IncludeOptimized(a => a.ReserveringGroep)
                .IncludeOptimized(a => a.AccommodatieLand)
                .IncludeOptimized(a => a.Klant)
                .Where(r => accIds.Contains(r.ID)).ToList();

            var reserveringreizigers = _unitOfWork.ReserveringReiziger
                .IncludeOptimizedByPath("Land1")
                .Where(r => reserveringIds.Contains(r.Reservering)).ToList();

            // ToList makes a new list but holds the same accommodation objects, so whatever
            // FillHoofdafbeelding sets on them is seen in accommodaties as well.
            AccommodatieLijstController.FillHoofdafbeelding(accommodaties.ToList(), _unitOfWork);

            var reserveringNummerIds = reserveringen.Select(r => r.ReserveringNummerId).ToList();

            // Numbers, invoice numbers and used price parts are futures here; they run when
            // reserveringNummers is enumerated in FillReserveringNummer.
            var reserveringNummers = _unitOfWork.ReserveringNummer.AsNoTracking().Where(rn => reserveringNummerIds.Contains(rn.ID)).Future();

            var reserveringFactuurIds = reserveringen.Select(r => r.FactuurNummerId).ToList();

            var reserveringFactuurs = _unitOfWork.FactuurNummer.AsNoTracking().Where(rn => reserveringFactuurIds.Contains(rn.ID)).Future();

            var UsedPriceParts = _unitOfWork.UsedPricePart.AsNoTracking().Where(u => reserveringIds.Contains(u.ReserveringID)).Future();

            FillTouroperator(reserveringen, touroperators.ToList());
            FillBetalingen(reserveringen, betalingen.ToList());
            FillKlant(reserveringen, klanten);
            FillFactuurKlant(reserveringen, factuurklanten.ToList());
            FillReserveringRegels(reserveringen, regels.ToList());
            FillAccommodaties(reserveringen, accommodaties);
            FillReserveringreiziger(reserveringen, reserveringreizigers);
            FillReserveringNummer(reserveringen, reserveringNummers.ToList());
            FillFactuurNummer(reserveringen, reserveringFactuurs.ToList());
            FillUsedPricePart(reserveringen, UsedPriceParts.ToList());

            var placeholders = MapReserveringToPlaceholder(reserveringen, onlyOptionalCosts);

            return placeholders.Where(p=> ids.Contains(p.Id)).ToList();
        }

        /// <summary>
        /// Sets each reservation's Touroperator to the loaded row with the same ID, or null when
        /// there is none. SingleOrDefault finds at most one match because the rows come from an ID
        /// query.
        /// </summary>
        private void FillTouroperator(List<Reservering> reserveringen, List<Touroperator> tourOperators)
        {
            foreach (var reservering in reserveringen)
            {
                reservering.Touroperator =
                    tourOperators.SingleOrDefault(t => t.ID == reservering.TouroperatorID);
            }
        }

        /// <summary>
        /// Replaces each reservation's payments with the loaded payments that point to it; a
        /// reservation without payments gets an empty list.
        /// </summary>
        private void FillBetalingen(List<Reservering> reserveringen, List<Betaling> betalingen)
        {
            foreach (var reservering in reserveringen)
            {
                reservering.Betaling =
                    betalingen.Where(b => b.BetalingVanReservering == reservering.ID)
                        .ToList();
            }
        }

        private void FillKlant(List<Reservering> reserveringen, List<Klant> klanten)
        {
            foreach (var reservering in reserveringen)
            {
                // Klant ophalen
                reservering.Klant = klanten.SingleOrDefault(k => k.ID == reservering.KlantID);
            }
        }

        /// <summary>
        /// Without a FactuurKlantID the invoice customer is the same object as Klant. Otherwise it
        /// is looked up and stays null when the customer row was not found.
        /// </summary>
        private void FillFactuurKlant(List<Reservering> reserveringen, List<Klant> klanten)
        {
            foreach (var reservering in reserveringen)
            {
                // FactuurKlant ophalen
                if (reservering.FactuurKlantID == null)
                {
                    reservering.FactuurKlant = reservering.Klant;
                }
                else
                {
                    reservering.FactuurKlant =
                        klanten.SingleOrDefault(k => k.ID == reservering.FactuurKlantID);
                }
            }
        }

        /// <summary>
        /// Attaches each line's accommodation entity to Accommodatie1. A line without an
        /// accommodation looks up ID 0 through GetValueOrDefault, which normally finds nothing and
        /// leaves null.
        /// </summary>
        private void FillAccommodaties(List<Reservering> reserveringen, List<Accommodatie> accommodaties)
        {
            foreach (var reservering in reserveringen)
            {
                // Accommodaties sorteren
                foreach (var regel in reservering.ReserveringRegel)
                {
                    regel.Accommodatie1 =
                        accommodaties.Where(rr => rr.ID == regel.Accommodatie.GetValueOrDefault())
                            .FirstOrDefault();
                }
            }
        }

        /// <summary>
        /// Groups the loaded lines by reservation ID and sorts each group by Regelnummer, for
        /// example lines numbered 3, 1, 2 become 1, 2, 3. A reservation with no loaded lines keeps
        /// its existing collection untouched, so that collection is not filtered.
        /// </summary>
        private void FillReserveringRegels(List<Reservering> reserveringen, List<ReserveringRegel> regels)
        {
            //reserveringregels worden opgehaald alstof die array

            var dictReserveringRegels = regels.GroupBy(r => r.Reservering, r => r, (k, r) => new { ReserveringId = k, ReserveringRegels = r.ToList() })
                .ToDictionary(r => r.ReserveringId, r => r.ReserveringRegels);

            foreach (var reservering in reserveringen)
            {
                if (dictReserveringRegels.ContainsKey(reservering.ID))
                {
                    reservering.ReserveringRegel = dictReserveringRegels[reservering.ID];
                    reservering.ReserveringRegel.Sort((a, b) => a.Regelnummer.CompareTo(b.Regelnummer));
                }
            }
        }

        /// <summary>
        /// Works the same way as FillReserveringRegels for informational lines: grouped by
        /// reservation, sorted ascending by Regelnummer, and left as they were when a reservation
        /// has none.
        /// </summary>
        private void FillInformationalReservationLines(List<Reservering> reserveringen, List<InformationalReservationLine> regels)
        {
            var dictReserveringenOverigeReserveringRegels = regels
                .GroupBy(r => r.Reservering, r => r, (k, r) => new { ReserveringId = k, ReserveringOverigeRegels = r.ToList() })
                .ToDictionary(r => r.ReserveringId, r => r.ReserveringOverigeRegels);

            foreach (var reservering in reserveringen)
            {
                if (dictReserveringenOverigeReserveringRegels.ContainsKey(reservering.ID))
                {
                    reservering.InformationalReservationLines = dictReserveringenOverigeReserveringRegels[reservering.ID];
                    reservering.InformationalReservationLines.Sort((a, b) => a.Regelnummer.CompareTo(b.Regelnummer));
                }
            }
        }
        /// <summary>
        /// Gives every reservation a new list, possibly empty, of the loaded travellers whose
        /// Reservering matches its ID.
        /// </summary>
        private void FillReserveringreiziger(List<Reservering> reserveringen, List<ReserveringReiziger> reserveringReizigers)
        {
            //reizigers worden opgehaald alstof die array
            foreach (var reservering in reserveringen)
            {
                reservering.ReserveringReiziger =
                    reserveringReizigers.Where(rr => rr.Reservering == reservering.ID).ToList();
            }
        }

        /// <summary>
        /// Attaches the reservation number record, or null when ReserveringNummerId is null or has
        /// no loaded row.
        /// </summary>
        private void FillReserveringNummer(List<Reservering> reserveringen, List<ReserveringNummer> reserveringNummers)
        {
            foreach (var reservering in reserveringen)
            {
                reservering.ReserveringNummerRecord =
                    reserveringNummers.SingleOrDefault(r => r.ID == reservering.ReserveringNummerId);
            }
        }

        private void FillFactuurNummer(List<Reservering> reserveringen, List<FactuurNummer> reserveringFactuurs)
        {
            foreach (var reservering in reserveringen)
            {
                reservering.FactuurNummerRecord =
                    reserveringFactuurs.SingleOrDefault(r => r.ID == reservering.FactuurNummerId);
            }
        }

        /// <summary>
        /// Replaces each reservation's used price parts with the loaded ones for its ID.
        /// GetAllActies and GetKortingen read this collection afterwards.
        /// </summary>
        private void FillUsedPricePart(List<Reservering> reserveringen, List<UsedPricePart> UsedPriceParts)
        {
            foreach (var reservering in reserveringen)
            {
                reservering.UsedPricePart = UsedPriceParts.Where(u => u.ReserveringID == reservering.ID).ToList();
            }
        }

        /// <summary>
        /// Turns every loaded reservation, including added parents and children, into a
        /// placeholder. The lookups shared by all reservations are loaded once before the loop.
        /// After all placeholders exist, sub reservations are linked to their source, which is why
        /// linking needs a second pass.
        /// </summary>
        private List<ReserveringPlaceholder> MapReserveringToPlaceholder(List<Reservering> reserveringen, bool onlyOptionalCosts)
        {
            // Haal paymentmethods op en store deze op localstorage om te voorkomen dat we deze nogmaals op halen
            var paymentMethods = _bookkeepingController.FetchPaymentMethods();

            // Each list below is loaded once for all reservations and then searched per
            // reservation and per line.
            var placeholders = new List<ReserveringPlaceholder>();
            //placeholders van arrangementen maken
            var alleArrangementenList = GetAllArrangementen(reserveringen);

            // placeholders van acties maken
            var allActiesList = GetAllActies(reserveringen);

            // placeholders van rateplans maken
            var allRateplanList = GetAllRateplans(reserveringen);

            //placeholders van accommodaties maken
            var allAccommodatiesList = GetAllAccommodaties(reserveringen);

            //placeholders van extras maken

            var allExtraKostenList = GetAllExtraKosten(reserveringen);

            // Loads every country without a filter; GetReizigerPlaceholders narrows it per
            // reservation.
            var alleLanden = _unitOfWork.Land.AsNoTracking().ToList();

            foreach (var reservering in reserveringen)
            {
                var placeholder = new ReserveringPlaceholder();

                placeholder.Ingechecked = reservering.Ingechecked;
                placeholder.CheckinTijd = reservering.CheckinTijd;
                placeholder.CheckoutTijd = reservering.CheckoutTijd;

                // DateTime.ToLocalTime treats a value with Unspecified kind as UTC, so stored
                // times are shown as UTC converted to the server's local zone.
                if (reservering.ExpectedCheckoutTijd != null)
                {
                    placeholder.ExpectedCheckoutTijd = reservering.ExpectedCheckoutTijd.Value.ToLocalTime();
                }

                if (reservering.ExpectedCheckinTijd != null)
                {
                    placeholder.ExpectedCheckinTijd = reservering.ExpectedCheckinTijd.Value.ToLocalTime();
                }


                placeholder.ApprovedByOwnerAt = reservering.ApprovedByOwnerAt;
                placeholder.DeclinedByOwnerAt = reservering.DeclinedByOwnerAt;
                placeholder.Vrijveld1 = reservering.Vrijveld1;
                placeholder.Vrijveld2 = reservering.Vrijveld2;
                placeholder.Vrijveld3 = reservering.Vrijveld3;
                placeholder.Vrijveld4 = reservering.Vrijveld4;
                placeholder.Vrijveld5 = reservering.Vrijveld5;
                placeholder.GevondenVia = reservering.GevondenVia;
                placeholder.Status = reservering.StatusText;
                placeholder.Bron = reservering.Bron;
                placeholder.CancellationReason = reservering.CancellationReason;

                // The portal URL is the configured prefix with the reservation's online check-in
                // ID appended directly, with no separator added.
                placeholder.KlantportaalUrl = $"{_instellingenOnline.KlantportaalUrl}{reservering.OnlineCheckinId}";

                placeholder.RestBetalingBedrag = reservering.TotaalInclusiefBtw.GetValueOrDefault() - placeholder.AanbetalingBedrag - placeholder.PayOnArrival;

                //als RestBetaling negatief is dan aanbetaling verhogen met het negatieve bedrag en restbetaling op nul zetten
                if (placeholder.RestBetalingBedrag < 0)
                {
                    placeholder.AanbetalingBedrag += placeholder.RestBetalingBedrag;
                    placeholder.RestBetalingBedrag = 0;
                }

                // Pay links come from the portal URL by replacing its "OnlineCheckin" segment with
                // "AddPayment". The amount is then appended in cents.
                var onlinePayUrlDefault = placeholder.KlantportaalUrl.Replace("OnlineCheckin", "AddPayment");

                // The cents value is the amount times 100, cut off by the int cast. For example
                // 125.50 gives /12550, and 10.005 gives 1000.5, which is cut to /1000.
                placeholder.BetaalUrlAanbetaling = $"{onlinePayUrlDefault}/{(int)(reservering.Aanbetalingbedrag.GetValueOrDefault() * 100)}";
                placeholder.BetaalUrlRestbetaling = $"{onlinePayUrlDefault}/{(int)(placeholder.RestBetalingBedrag * 100)}";
                // The open amount link always passes 0 as its amount segment.
                placeholder.BetaalUrlOpenstaand = $"{onlinePayUrlDefault}/0";
                placeholder.BetaalUrlOnArrival = $"{onlinePayUrlDefault}/{(int)(placeholder.PayOnArrival * 100)}";
                placeholder.ExternReserveringnummer = reservering.ExternReserveringnummer;
                placeholder.NoodNaam = reservering.NoodNaam;
                placeholder.NoodNummer = reservering.NoodTelefoonnummer;

                // With ShowInvoiceNumber off the reservation number is used, or 0 when it is null.
                // With it on the invoice number is used and falls back to the reservation number.
                // For example Factuurnummer null and Reserveringnummer 512 gives 512.
                placeholder.Number = !_instellingenOnline.ShowInvoiceNumber
                    ? reservering.Reserveringnummer.GetValueOrDefault()
                    : reservering.Factuurnummer.GetValueOrDefault(reservering.Reserveringnummer.GetValueOrDefault());

                placeholder.HousekeepingText = reservering.HouseKeepingText;
                placeholder.HousekeepingText2 = reservering.HousekeepingText2;
                placeholder.HousekeepingText3 = reservering.HousekeepingText3;
                placeholder.HousekeepingText4 = reservering.HousekeepingText4;
                placeholder.HousekeepingText5 = reservering.HousekeepingText5;
                placeholder.Housekeeping1 = reservering.HouseKeeping1;
                placeholder.Housekeeping2 = reservering.HouseKeeping2;
                placeholder.Housekeeping3 = reservering.HouseKeeping3;
                placeholder.Housekeeping4 = reservering.HouseKeeping4;
                placeholder.Housekeeping5 = reservering.HouseKeeping5;
                placeholder.VerwerktInEindafrekening = reservering.VerwerktInEindafrekening;
                placeholder.HcontrolPin = reservering.HcontrolPin;
                placeholder.SecureUrl3D = reservering.CreditCard3DSecureUrl;

                if (reservering.ExpectedCheckoutTijd != null)
                {
                    placeholder.ExpectedCheckoutTijd = ((DateTime)reservering.ExpectedCheckoutTijd).ToLocalTime();
                }

                if (reservering.ExpectedCheckinTijd != null)
                {
                    placeholder.ExpectedCheckinTijd = ((DateTime)reservering.ExpectedCheckinTijd).ToLocalTime();
                }

                placeholder.Id = reservering.ID;
                placeholder.BtwNul = reservering.TotaalBtwNul;
                placeholder.BtwLaag = reservering.TotaalBtwLaag;
                placeholder.BtwHoog = reservering.TotaalBtwHoog;
                placeholder.BtwOverig = reservering.TotaalbtwOverig;

                placeholder.AantalPersonen = reservering.AantalPersonen;
                placeholder.AantalKind = reservering.Kind.GetValueOrDefault();
                placeholder.AantalJongeren = reservering.Jongeren.GetValueOrDefault();
                placeholder.AantalBaby = reservering.Baby.GetValueOrDefault();
                placeholder.AantalVolwassen = reservering.Volwassen;
                placeholder.AantalSenior = reservering.Senior.GetValueOrDefault();
                placeholder.AantalHuisdier = reservering.Huisdier.GetValueOrDefault();

                placeholder.DatumLaatsteWijziging = reservering.DatumtijdLaatstGewijzigd;
                placeholder.Aankomstdatum = reservering.Aankomstdatum;
                placeholder.Vertrekdatum = reservering.Vertrekdatum;

                placeholder.Reserveringnummer = reservering.Reserveringnummer == null ? (long?)null : reservering.Reserveringnummer;
                placeholder.Factuurnummer = reservering.Factuurnummer == null ? (long?)null : reservering.Factuurnummer;
                placeholder.InvoicenumberWithPrefix = reservering.InvoicenumberWithPrefix;

                placeholder.Vervaldatum = reservering.Vervaldatum;
                placeholder.Contactpersoon = reservering.Contactpersoon;
                placeholder.Adres = reservering.Adres;
                placeholder.Postcode = reservering.Postcode;
                placeholder.Woonplaats = reservering.Woonplaats;
                placeholder.Land = reservering.Land;
                placeholder.TelefoonThuis = reservering.TelefoonThuis;
                placeholder.TelefoonMobiel = reservering.TelefoonMobiel;
                placeholder.Email = reservering.Email;
                placeholder.IBAN = reservering.IBAN;

                placeholder.Datum = reservering.Datum;
                placeholder.FactuurDatum = reservering.Factuurdatum;
                placeholder.OptieVervalDatum = reservering.OptieVervaldatum;
                placeholder.Annuleerdatum = reservering.Annuleringdatum;
                placeholder.BevestigingDatum = reservering.Bevestigingdatum;

                // The memo fields are stored as RTF and converted to readable text for the
                // documents.
                placeholder.Memo = _richEditDocumentServerHelper.ConvertRTFToReadableText(reservering.Memo);
                placeholder.MemoIntern = _richEditDocumentServerHelper.ConvertRTFToReadableText(reservering.MemoIntern);

                placeholder.TotaalInclusiefBtw = reservering.TotaalInclusiefBtw.GetValueOrDefault();
                placeholder.TotaalExclusiefBtw = reservering.TotaalExclusiefBtw.GetValueOrDefault();
                placeholder.Betaald = reservering.Betaald.GetValueOrDefault();
                placeholder.Openstaand = reservering.Openstaand;
                placeholder.AanbetalingDatum = reservering.Aanbetalingsdatum;
                placeholder.AanbetalingBedrag = reservering.Aanbetalingbedrag.GetValueOrDefault();
                placeholder.PayOnArrival = reservering.PayOnArrival.GetValueOrDefault();
                placeholder.RestBetalingDatum = reservering.Betaaldatum;

                placeholder.AankomstTijd = reservering.Aankomstdatum;
                placeholder.VertrekTijd = reservering.Vertrekdatum;
                placeholder.Color = reservering.Kleur;
                placeholder.LabelTekst = reservering.EigenKenmerk;

                placeholder.Ingechecked = reservering.Ingechecked;
                placeholder.CheckinTijd = reservering.CheckinTijd;
                placeholder.CheckoutTijd = reservering.CheckoutTijd;
                if (reservering.ExpectedCheckoutTijd != null)
                {
                    placeholder.ExpectedCheckoutTijd = reservering.ExpectedCheckoutTijd.Value.ToLocalTime();
                }

                if (reservering.ExpectedCheckinTijd != null)
                {
                    placeholder.ExpectedCheckinTijd = reservering.ExpectedCheckinTijd.Value.ToLocalTime();
                }


                // A non-null IsDeleted holds the deletion date. It becomes the cancel date, and
                // the entity's Status is set to 3 before StatusText is read again. This changes
                // the loaded entity itself, not only the placeholder.
                if (reservering.IsDeleted != null)
                {
                    // 3 is verwijderd
                    placeholder.Annuleerdatum = reservering.IsDeleted;
                    reservering.Status = 3;
                    placeholder.Status = reservering.StatusText;
                }

                // Line placeholders are built after the reservation fields because the summary
                // loop below reads their accommodations and blocked flags.
                placeholder.OnlineBetaaldVia = GetOnlineBetaaldVia(reservering);

                placeholder.Betalingen = GetBetalingen(reservering, paymentMethods);

                placeholder.Kortingen = GetKortingen(reservering, allActiesList);

                placeholder.ReserveringRegels =
                    GetReserveringregelPlaceholders(reservering, allActiesList, allAccommodatiesList, allExtraKostenList, onlyOptionalCosts, alleArrangementenList, allRateplanList);

                placeholder.InformationalReservationLines =
                    GetInformationalLines(reservering, allExtraKostenList);

                // Walks the line placeholders in Regelnummer order and only looks at Boeking and
                // Sluitperiode lines that have an accommodation and are not blocked, where blocked
                // comes from HideOnPrint.
                decimal? aanbetalingspercentage = null;
                foreach (var regel in placeholder.ReserveringRegels)
                {
                    if (regel.Accommodatie != null)
                    {
                        if (regel.RegelSoort == RegelSoort.Boeking || regel.RegelSoort == RegelSoort.Sluitperiode)
                        {
                            if (!regel.IsBlocked)
                            {
                                // EersteAccommodatie is the first qualifying accommodation.
                                // TweedeAccommodatie is the first later one with a different Id,
                                // so with lines for IDs 7, 7 and 9 the first is 7 and the second
                                // is 9.
                                if (placeholder.EersteAccommodatie == null)
                                {
                                    placeholder.EersteAccommodatie = regel.Accommodatie;
                                }
                                else if (placeholder.TweedeAccommodatie == null && placeholder.EersteAccommodatie.Id != regel.Accommodatie.Id)
                                {
                                    placeholder.TweedeAccommodatie = regel.Accommodatie;
                                }

                                // Names are joined with ", " into Accommodatie for normal
                                // accommodations and into Objecten for objects. An accommodation
                                // that appears on two lines is listed twice.
                                if (!regel.Accommodatie.IsObject)
                                {
                                    if (placeholder.Accommodatie.IsNullOrEmptyOrWhiteSpace())
                                    {
                                        placeholder.Accommodatie = regel.Accommodatie.Naam;
                                    }
                                    else
                                    {
                                        placeholder.Accommodatie = placeholder.Accommodatie + ", " + regel.Accommodatie.Naam;
                                    }
                                }
                                else
                                {
                                    if (placeholder.Objecten.IsNullOrEmptyOrWhiteSpace())
                                    {
                                        placeholder.Objecten = regel.Accommodatie.Naam;
                                    }
                                    else
                                    {
                                        placeholder.Objecten = placeholder.Objecten + ", " + regel.Accommodatie.Naam;
                                    }
                                }

                                // The down payment percentage comes from the first qualifying
                                // accommodation that supplies one. If no line sets it, the
                                // percentage from the extended settings is used.
                                if (aanbetalingspercentage == null)
                                {
                                    aanbetalingspercentage = regel.Accommodatie.AanbetalingsPercentage;
                                }
                            }
                        }
                    }
                }
                placeholder.AanbetalingsPercentage = aanbetalingspercentage ?? _instellingen.Aanbetalingspercentage;

                placeholder.Reizigers = GetReizigerPlaceholders(reservering, allAccommodatiesList, alleLanden);

                // When there is no separate invoice customer, FactuurKlant below is the same
                // placeholder object as Klant, so a change to one shows in the other.
                placeholder.Klant = _klantPlaceholderHelper.LoadKlant(new KlantPlaceholder(), reservering.Klant, _richEditDocumentServerHelper);

                if (reservering.FactuurKlantID != null)
                {
                    placeholder.FactuurKlant = _klantPlaceholderHelper.LoadKlant(new KlantPlaceholder(),
                        reservering.FactuurKlant, _richEditDocumentServerHelper);
                }
                else
                {
                    placeholder.FactuurKlant = placeholder.Klant;
                }

                // The arrangement comes from the preloaded list and its text is loaded in the
                // customer's language, Klant.Taal.
                if (reservering.ArrangementID != null)
                {
                    placeholder.Arrangement = _arrangementPlaceHolderHelper.LoadArrangement(placeholder.Arrangement, alleArrangementenList.SingleOrDefault(a => a.ID == reservering.ArrangementID.Value), reservering.Klant.Taal);
                }

                // Reads the touroperator name from the entity set by FillTouroperator.
                if (reservering.TouroperatorID != null)
                {
                    placeholder.Touroperator = reservering.Touroperator.Naam;
                }

                if (reservering.OnlineBetalenBedrag.HasValue)
                {
                    placeholder.OnlineBetaaldBedrag = reservering.OnlineBetalenBedrag.Value;
                }

                placeholders.Add(placeholder);
            }

            // Attach sub reservations aan placeholders
            foreach (var reservering in reserveringen)
            {
                if (reservering.BronReserveringID != null)
                {
                    var placeholder = placeholders.FirstOrDefault(r => r.Id == reservering.ID);

                    var bronPlaceholder = placeholders.FirstOrDefault(r => r.Id == reservering.BronReserveringID.Value);

                    if (bronPlaceholder != null)
                    {
                        bronPlaceholder.SubReserveringen.Add(placeholder);
                    }

                    placeholder.Bronreservering = bronPlaceholder;
                }
            }

            return placeholders;
        }

        /// <summary>
        /// Loads, in one query, the arrangements referenced by any reservation; reservations
        /// without an arrangement are skipped.
        /// </summary>
        private List<Arrangement> GetAllArrangementen(List<Reservering> reserveringen)
        {
            // Haal alle arrangementen op van de reserveringen
            var arrangementIds = reserveringen
                .Where(r => r.ArrangementID != null)
                .Select(r => r.ArrangementID)
                .Distinct()
                .ToList();

            return _unitOfWork.Arrangement.AsNoTracking()
                                          .Where(a => arrangementIds.Contains(a.ID))
                                          .ToList();
        }

        /// <summary>
        /// Discount actions are found through the SoortID of each used price part, so
        /// FillUsedPricePart must have run. Their Kortingperiode1 navigation is loaded as well.
        /// </summary>
        private List<Actie> GetAllActies(List<Reservering> reserveringen)
        {
            //acties ophalen
            var partIds = reserveringen
                .SelectMany(r => r.UsedPricePart.Select(rr => rr.SoortID))
                .Distinct()
                .ToList();

            return _unitOfWork.Actie
                .IncludeOptimized(ac => ac.Kortingperiode1)
                .Where(a => partIds.Contains(a.ID)).ToList();
        }

        /// <summary>
        /// The applied rate plan IDs are read from the filled lines. A null ID matches no rate
        /// plan.
        /// </summary>
        private List<Rateplan> GetAllRateplans(List<Reservering> reserveringen)
        {
            //Haal alle benodigde ratePlannen op
            var partIds = reserveringen
                .SelectMany(r => r.ReserveringRegel.Select(rr => rr.ToegepasteRateplan))
                .Distinct()
                .ToList();

            return _unitOfWork.Rateplan.AsNoTracking().Where(a => partIds.Contains(a.ID)).ToList();
        }

        /// <summary>
        /// Uses each line's accommodation, or its arrangement accommodation when that is null, or 0
        /// when both are null. This list is loaded apart from the one filled into Accommodatie1, so
        /// arrangement lines can be resolved as well.
        /// </summary>
        private List<Accommodatie> GetAllAccommodaties(List<Reservering> reserveringen)
        {
            //Haal alle benodigde accommodaties op
            var accomodatieIds = reserveringen
                .SelectMany(r => r.ReserveringRegel.Select(rr => rr.Accommodatie ?? rr.ArrangementAccommodatieID.GetValueOrDefault()))
                .Distinct()
                .ToList();

            var accommodaties = _unitOfWork.Accommodatie
                .IncludeOptimized(a => a.AccommodatieLand)
                .IncludeOptimized(a => a.Klant)
                .Where(a => accomodatieIds.Contains(a.ID)).ToList();

            // Hoofdafbeelding bij accommodaties halen
            AccommodatieLijstController.FillHoofdafbeelding(accommodaties, _unitOfWork);

            return accommodaties;
        }

        /// <summary>
        /// Collects extra cost IDs from both normal and informational lines. Distinct works per
        /// reservation only, so an ID can appear more than once, which Contains ignores.
        /// </summary>
        private List<ExtraKosten> GetAllExtraKosten(List<Reservering> reserveringen)
        {
            //Haal alle benodigde extrakosten op
            var kostenIds = reserveringen
                .SelectMany(r => r.ReserveringRegel.Select(rr => rr.Extrakosten).Distinct()).ToList();
            kostenIds.AddRange(reserveringen
                .SelectMany(r => r.InformationalReservationLines.Select(rr => rr.Extrakosten).Distinct()).ToList());
            return _unitOfWork.ExtraKosten
                .IncludeOptimized(kosten => kosten.ExtraKostenLand)
                .IncludeOptimized(kosten => kosten.ExtraKostenPrijs).Where(e => kostenIds.Contains(e.ID)).ToList();
        }

        /// <summary>
        /// Maps the stored online payment type to a display name. Any value not listed gives
        /// "Overboeking", and a null type gives null.
        /// </summary>
        private string GetOnlineBetaaldVia(Reservering reservering)
        {
            if (reservering.OnlineBetaaldType != null)
            {
                // The switch compares against the enum members, so the int value is cast to the
                // nullable enum first.
                OnlineBetaalMogelijkheden? via = (OnlineBetaalMogelijkheden?)reservering.OnlineBetaaldType.Value;

                switch (via)
                {
                    case OnlineBetaalMogelijkheden.iDEAL:
                        return "iDEAL";
                    case OnlineBetaalMogelijkheden.BanContact:
                        return "Bancontact/Mister Cash";
                    case OnlineBetaalMogelijkheden.DIRECTebanking:
                        return "DIRECTebanking";
                    default:
                        return "Overboeking";
                }
            }

            return null;
        }

        /// <summary>
        /// Builds one placeholder per payment. A negative Via gives "Boekhouding"; otherwise the
        /// payment method name is used, or null when no method has that ID.
        /// </summary>
        private List<BetalingPlaceHolder> GetBetalingen(Reservering reservering, List<Betaalwijze> paymentMethods)
        {
            var betalingen = new List<BetalingPlaceHolder>();

            foreach (var betaling in reservering.Betaling)
            {
                betalingen.Add(new BetalingPlaceHolder()
                {
                    Bedrag = betaling.Bedrag,
                    Datum = betaling.Datum,
                    Referentie = betaling.Referentie,
                    Via = betaling.Via < 0 ? "Boekhouding" : paymentMethods.Find(b => b.ID == betaling.Via)?.Naam
                });
            }

            return betalingen;
        }

        /// <summary>
        /// Builds one discount placeholder per used price part. The amount and name come from the
        /// part and the description from the matching action.
        /// </summary>
        private List<KortingPlaceHolder> GetKortingen(Reservering reservering, List<Actie> actiesList)
        {
            //get the acties that are used and add that to a list
            var kortingen = new List<KortingPlaceHolder>();

            foreach (var part in reservering.UsedPricePart)
            {
                // Any exception for a part, for example when its action is not in the list so
                // actie is null, is swallowed and that part gets no discount placeholder. The
                // other parts are still handled.
                try
                {
                    //find the actie in the list
                    var actie = actiesList.FirstOrDefault(a => a.ID == part.SoortID);

                    // Prefers the description whose Land equals the customer's language, then
                    // falls back to the action's first description, and stays null when the action
                    // has none.
                    ActieOmschrijving al = actie.ActieOmschrijving
                        .Where(a => a.Land == reservering.Klant.Taal)
                        .FirstOrDefault();

                    if (al == null)
                    {
                        al = actie.ActieOmschrijving
                            .FirstOrDefault();
                    }

                    kortingen.Add(new KortingPlaceHolder()
                    {
                        Bedrag = part.Bedrag,
                        Naam = part.Omschrijving,
                        Omschrijving = al?.Omschrijving
                    });
                }
                catch (Exception)
                {
                    // ignored
                }
            }

            return kortingen;
        }

        /// <summary>
        /// Builds the accommodation placeholder for a line. It prefers the entity already attached
        /// to Accommodatie1 and otherwise searches alleAccommodaties by the line's accommodation
        /// ID, or by its arrangement accommodation ID when the first is null. A line with neither
        /// gives null. land is passed on to the placeholder helper as the language.
        /// </summary>
        private AccommodatiePlaceholder GetAccommodatiePlaceholder(ReserveringRegel reserveringregel, List<Accommodatie> alleAccommodaties, int land)
        {
            if (reserveringregel.Accommodatie != null)
            {
                if (reserveringregel.Accommodatie1 == null)
                {
                    var acc = alleAccommodaties.SingleOrDefault(a => a.ID == reserveringregel.Accommodatie);
                    return _accommodatiePlaceholderHelper.LoadAccommodatie(new AccommodatiePlaceholder(),
                        acc, land, _richEditDocumentServerHelper, _klantPlaceholderHelper, _instellingenOnline.Gebruikersnaam);
                }
                return _accommodatiePlaceholderHelper.LoadAccommodatie(new AccommodatiePlaceholder(),
                     reserveringregel.Accommodatie1, land, _richEditDocumentServerHelper, _klantPlaceholderHelper, _instellingenOnline.Gebruikersnaam);
            }

            if (reserveringregel.ArrangementAccommodatieID != null)
            {
                if (reserveringregel.Accommodatie1 == null)
                {
                    var acc = alleAccommodaties.SingleOrDefault(a => a.ID == reserveringregel.ArrangementAccommodatieID);
                    return _accommodatiePlaceholderHelper.LoadAccommodatie(new AccommodatiePlaceholder(),
                        acc, land, _richEditDocumentServerHelper, _klantPlaceholderHelper, _instellingenOnline.Gebruikersnaam);
                }
                return _accommodatiePlaceholderHelper.LoadAccommodatie(new AccommodatiePlaceholder(),
                    reserveringregel.Accommodatie1, land, _richEditDocumentServerHelper, _klantPlaceholderHelper, _instellingenOnline.Gebruikersnaam);
            }

            return null;
        }
        /// <summary>
        /// Builds an extra costs placeholder. It returns null only when onlyOptionalCosts is set
        /// and the costs are always added, which tells the caller to drop the line. SingleOrDefault
        /// needs the ID to be in alleKosten, because the code after it reads kosten without a null
        /// check.
        /// </summary>
        private KostenPlaceholder GetKostenPlaceholder(int? extraKostenId, List<ExtraKosten> alleKosten, long land, bool onlyOptionalCosts)
        {
            var kostenPlaceholder = new KostenPlaceholder();

            var kosten = alleKosten.SingleOrDefault(z => z.ID == extraKostenId);

            if (onlyOptionalCosts && kosten.AltijdToevoegen)
            {
                return null;
            }

            kostenPlaceholder.AltijdToevoegen = kosten.AltijdToevoegen;
            kostenPlaceholder.BtwPercentage = kosten.BtwPercentage;
            kostenPlaceholder.Code = kosten.Code;
            kostenPlaceholder.Eenheid = kosten.Eenheid;
            kostenPlaceholder.Id = kosten.ID;
            kostenPlaceholder.KortingOvernemen = kosten.KortingOvernemen;
            kostenPlaceholder.PayOnArrival = kosten.PayOnArrival;
            kostenPlaceholder.Memo = kosten.Memo;
            kostenPlaceholder.PrijsInclusiefBtw = kosten.PrijsInclusiefBtw;
            kostenPlaceholder.PrijsSoort = kosten.PrijsSoort;
            kostenPlaceholder.Groep = kosten.Group;
            kostenPlaceholder.Grootboekrekening = kosten.Grootboekrekening;
            kostenPlaceholder.OmzetVoorEigenaar = kosten.OmzetVoorEigenaar;

            // The description is chosen per country. The entry for country 1 fills
            // NederlandseOmschrijving and is used as Omschrijving only when the requested country
            // has no entry, while an exact match always wins. For example with entries for 1 and
            // 3: land 3 gives entry 3 in either order, and land 5 gives entry 1. With neither,
            // Omschrijving stays unset.
            var landen = kosten.ExtraKostenLand.Select(ek => (long)ek.Land).ToList();
            foreach (var kostenLand in kosten.ExtraKostenLand)
            {
                // 1 is Nederland
                if (kostenLand.Land == 1)
                {
                    kostenPlaceholder.NederlandseOmschrijving = kostenLand.Omschrijving;

                    if (!landen.Contains(land))
                    {
                        kostenPlaceholder.Omschrijving = kostenLand.Omschrijving;
                    }
                }

                if (kostenLand.Land == land)
                {
                    kostenPlaceholder.Omschrijving = kostenLand.Omschrijving;
                }
            }

            return kostenPlaceholder;
        }

        /// <summary>
        /// Builds one placeholder per line in sorted order. Lines are skipped in two cases: the
        /// reservation's status is 9 or 10 and the line is an accommodation line priced at zero, or
        /// the extra costs placeholder comes back null.
        /// </summary>
        private List<ReserveringregelPlaceholder> GetReserveringregelPlaceholders(Reservering reservering, List<Actie> alleActies, List<Accommodatie> alleAccommodaties, List<ExtraKosten> alleKosten, bool onlyOptionalCosts, List<Arrangement> alleArrangementen, List<Rateplan> alleRateplans)
        {
            var regels = new List<ReserveringregelPlaceholder>();

            foreach (var reserveringRegel in reservering.ReserveringRegel)
            {
                if ((reservering.Status == 10 || reservering.Status == 9) && reserveringRegel.Accommodatie != null && reserveringRegel.PrijsInclusief == 0)
                {
                    continue;
                }

                var reserveringregelPlaceholderToAdd = new ReserveringregelPlaceholder();

                reserveringregelPlaceholderToAdd.KostenVanaf = reserveringRegel.KostenVanaf;
                reserveringregelPlaceholderToAdd.KostenTotEnMet = reserveringRegel.KostenTotEnMet;
                reserveringregelPlaceholderToAdd.Id = reserveringRegel.ID;
                reserveringregelPlaceholderToAdd.Aantal = reserveringRegel.Aantal;
                reserveringregelPlaceholderToAdd.Termijn = reserveringRegel.AantalNachten;
                reserveringregelPlaceholderToAdd.EenheidPrijs = reserveringRegel.EenheidPrijs;
                reserveringregelPlaceholderToAdd.Korting = reserveringRegel.Korting;
                reserveringregelPlaceholderToAdd.Btw = reserveringRegel.Btw;
                // IsBlocked mirrors HideOnPrint, and the summary loop in
                // MapReserveringToPlaceholder uses it to skip lines.
                reserveringregelPlaceholderToAdd.IsBlocked = reserveringRegel.HideOnPrint;
                reserveringregelPlaceholderToAdd.PrijsInclusief = reserveringRegel.PrijsInclusief;
                reserveringregelPlaceholderToAdd.PrijsExclusief = reserveringRegel.PrijsExclusief;
                reserveringregelPlaceholderToAdd.RegelSoort = reserveringRegel.RegelSoort;
                // Accommodatie ophalen
                reserveringregelPlaceholderToAdd.Accommodatie =
                GetAccommodatiePlaceholder(reserveringRegel, alleAccommodaties, reservering.Klant.Taal);

                // Counts the travellers linked to this line's accommodation. When the line has no
                // accommodation placeholder the Id is null, and travellers without an
                // accommodation are already excluded, so the count is 0.
                reserveringregelPlaceholderToAdd.AantalPersonen = reservering.ReserveringReiziger.Where(rr => rr.Accommodatie != null && rr.Accommodatie == reserveringregelPlaceholderToAdd.Accommodatie?.Id).Count();

                if (reserveringRegel.ArrangementID != null)
                {
                    reserveringregelPlaceholderToAdd.Arrangement = new ArrangementPlaceHolder();

                    reserveringregelPlaceholderToAdd.Arrangement = _arrangementPlaceHolderHelper.LoadArrangement(reserveringregelPlaceholderToAdd.Arrangement,
                        alleArrangementen.SingleOrDefault(a => a.ID == reserveringRegel.ArrangementID.Value),
                        reservering.Klant.Taal);
                }

                reserveringregelPlaceholderToAdd.Omschrijving = reserveringRegel.Omschrijving;

                // For accommodation lines the description is followed by newline-separated address
                // and "postcode place" lines and two closing newlines; other lines reuse
                // Omschrijving as is.
                if (reserveringRegel.Accommodatie != null)
                {
                    reserveringregelPlaceholderToAdd.OmschrijvingMetAdres =
                        $"{reserveringRegel.Omschrijving ?? "".Trim()}" +
                        $"{"\n"}" +
                        $"{reserveringregelPlaceholderToAdd.Accommodatie.Adres}" +
                        $"{"\n"}" +
                        $"{reserveringregelPlaceholderToAdd.Accommodatie.Postcode} {reserveringregelPlaceholderToAdd.Accommodatie.Plaats}" +
                        $"{"\n"}" +
                        $"{"\n"}";
                }
                else
                {
                    reserveringregelPlaceholderToAdd.OmschrijvingMetAdres = reserveringregelPlaceholderToAdd.Omschrijving;
                }

                // Looks for the applied action among the preloaded actions that are not deleted;
                // the helper receives null when none matches.
                if (reserveringRegel.ToegepasteActie != null)
                {
                    Actie actie = alleActies.SingleOrDefault(a => a.ID == reserveringRegel.ToegepasteActie.Value && a.IsDeleted == null);

                    reserveringregelPlaceholderToAdd.Actie = _actiePlaceHolderHelper.LoadActie(
                        new ActiePlaceHolder(), actie, reservering.Klant.Taal);
                }


                // The rate plan placeholder takes only ID and name from the preloaded plan, so the
                // plan has to be in alleRateplans.
                if (reserveringRegel.ToegepasteRateplan != null)
                {
                    Rateplan rateplan = alleRateplans.Where(r => r.ID == reserveringRegel.ToegepasteRateplan.Value).FirstOrDefault();

                    reserveringregelPlaceholderToAdd.Rateplan = new RateplanPlaceHolder()
                    {
                        Id = rateplan.ID,
                        Naam = rateplan.Naam
                    };

                }

                foreach (var actie in reserveringRegel.Acties)
                {
                    Actie gevondenActie = alleActies.SingleOrDefault(a => a.ID == reserveringRegel.ToegepasteActie.Value && a.IsDeleted == null);
                    reserveringregelPlaceholderToAdd.Acties.Add(_actiePlaceHolderHelper.LoadActie(
                        new ActiePlaceHolder(), gevondenActie, reservering.Klant.Taal));
                }

                // Extra costs use the customer's Land as the country for the description, while
                // the accommodation above uses Taal. A null result skips the whole line through
                // continue, before it is added.
                if (reserveringRegel.Extrakosten != null)
                {
                    reserveringregelPlaceholderToAdd.ExtraKosten = GetKostenPlaceholder(reserveringRegel.Extrakosten, alleKosten, reservering.Klant.Land, onlyOptionalCosts);

                    if (reserveringregelPlaceholderToAdd.ExtraKosten == null)
                    {
                        continue;
                    }
                }

                regels.Add(reserveringregelPlaceholderToAdd);
            }

            return regels;
        }

        /// <summary>
        /// Builds placeholders for the informational lines in sorted order, with extra costs
        /// descriptions in the customer's Land. onlyOptionalCosts is fixed at false here, so
        /// always-added costs are kept.
        /// </summary>
        private List<InformationalReservationLinePlaceholder> GetInformationalLines(Reservering reservering, List<ExtraKosten> alleKosten)
        {
            var regels = new List<InformationalReservationLinePlaceholder>();
            foreach (var informationalReservationLine in reservering.InformationalReservationLines)
            {
                var informationalToAdd = new InformationalReservationLinePlaceholder();
                informationalToAdd.ID = informationalReservationLine.ID;
                informationalToAdd.Aantal = informationalReservationLine.Aantal;
                informationalToAdd.EenheidPrijs = informationalReservationLine.EenheidPrijs;
                informationalToAdd.Korting = informationalReservationLine.Korting;
                informationalToAdd.PrijsInclusief = informationalReservationLine.PrijsInclusief;
                informationalToAdd.RegelSoort = informationalReservationLine.RegelSoort;
                informationalToAdd.Omschrijving = informationalReservationLine.Omschrijving;

                if (informationalReservationLine.Extrakosten != null)
                {
                    informationalToAdd.Extrakosten = GetKostenPlaceholder(informationalReservationLine.Extrakosten, alleKosten, reservering.Klant.Land, false);

                    if (informationalToAdd.Extrakosten == null)
                    {
                        continue;
                    }
                }
                
                regels.Add(informationalToAdd);
            }
            
            return regels;
        }

        /// <summary>
        /// Builds one traveller placeholder per traveller, with country names looked up in the
        /// preloaded country list that is first narrowed to the IDs these travellers use.
        /// </summary>
        private List<ReizigerPlaceholder> GetReizigerPlaceholders(Reservering reservering, List<Accommodatie> allAccommodaties, List<Land> alleLanden)
        {
            var landIds = reservering.ReserveringReiziger.Select(r => r.Land).ToList();
            var landenlist = alleLanden.Where(l => landIds.Contains(l.ID)).ToList();

            var reizigers = new List<ReizigerPlaceholder>();
            foreach (var reiziger in reservering.ReserveringReiziger)
            {
                var reizigerPlaceholderToAdd = new ReizigerPlaceholder();
                reizigerPlaceholderToAdd.Naam = reiziger.Naam;
                reizigerPlaceholderToAdd.Geboortedatum = reiziger.Geboortedatum;
                reizigerPlaceholderToAdd.Aankomst = reiziger.Aankomst;
                reizigerPlaceholderToAdd.Vertrek = reiziger.Vertrek;
                reizigerPlaceholderToAdd.Geboortejaar = reiziger.Geboortejaar;
                reizigerPlaceholderToAdd.Accommodatie = reiziger.Accommodatie;
                reizigerPlaceholderToAdd.Leeftijd = reiziger.Leeftijd;
                reizigerPlaceholderToAdd.Adres = reiziger.Adres;
                reizigerPlaceholderToAdd.Postcode = reiziger.Postcode;
                reizigerPlaceholderToAdd.Woonplaats = reiziger.Plaats;
                reizigerPlaceholderToAdd.Kenteken = reiziger.Kenteken;
                reizigerPlaceholderToAdd.IDKaart = reiziger.IdKaart;
                reizigerPlaceholderToAdd.Email = reiziger.Email;
                reizigerPlaceholderToAdd.Telefoon = reiziger.Telefoon;
                reizigerPlaceholderToAdd.Geslacht = reiziger.Geslacht;
                reizigerPlaceholderToAdd.IdKaartType = reiziger.IdKaartType;
                reizigerPlaceholderToAdd.IdKaartDatum = reiziger.IdKaartDatum;
                reizigerPlaceholderToAdd.LandId = reiziger.Land.GetValueOrDefault();
                // A traveller without their own arrival or departure falls back to the reservation
                // dates and counts as the same stay. For example reservation 1 to 8 with traveller
                // departure 5 and no arrival gives true.
                reizigerPlaceholderToAdd.StayIsDifferentThanBaseStay = reservering.Aankomstdatum != (reiziger.Aankomst ?? reservering.Aankomstdatum) ||
                                                                       reservering.Vertrekdatum != (reiziger.Vertrek ?? reservering.Vertrekdatum);
                // A linked accommodation is looked up in the preloaded list and built with the
                // customer's Land as the country; the helper receives null when it is not found.
                if (reiziger.Accommodatie != null)
                {
                    var acc = allAccommodaties.SingleOrDefault(a => a.ID == reiziger.Accommodatie);
                    reizigerPlaceholderToAdd.AccommodatiePlaceholder =
                        _accommodatiePlaceholderHelper.LoadAccommodatie(new AccommodatiePlaceholder(), acc,
                            reservering.Klant.Land, _richEditDocumentServerHelper, _klantPlaceholderHelper, _instellingenOnline.Gebruikersnaam);
                }

                if (reiziger.Land != null)
                {
                    // Sets the Land1 navigation on the traveller entity itself and copies the
                    // country name and codes when the country was found.
                    reiziger.Land1 = landenlist.Where(l => l.ID == reiziger.Land.Value).FirstOrDefault();

                    if (reiziger.Land1 != null)
                    {
                        reizigerPlaceholderToAdd.Land = reiziger.Land1.Landnaam;
                        reizigerPlaceholderToAdd.Landcode = reiziger.Land1.Landcode;
                        reizigerPlaceholderToAdd.LandcodeTweeLetterig = reiziger.Land1.LandcodeTweeLetterig;
                    }
                }

                reizigers.Add(reizigerPlaceholderToAdd);
            }

            return reizigers;
        }

        /// <summary>
        /// Disposes every injected collaborator by casting it to IDisposable, so each one has to
        /// implement IDisposable for this to run without an exception.
        /// </summary>
        public void Dispose()
        {
            ((IDisposable)_unitOfWork).Dispose();
            ((IDisposable)_instellingenController).Dispose();
            ((IDisposable)_richEditDocumentServerHelper).Dispose();
            ((IDisposable)_arrangementPlaceHolderHelper).Dispose();
            ((IDisposable)_bookkeepingController).Dispose();
            ((IDisposable)_actiePlaceHolderHelper).Dispose();
            ((IDisposable)_accommodatiePlaceholderHelper).Dispose();
            ((IDisposable)_klantPlaceholderHelper).Dispose();
        }
    }
}
