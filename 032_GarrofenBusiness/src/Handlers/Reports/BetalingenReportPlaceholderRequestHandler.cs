using System.Linq;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;
using System.Data.Entity;
using System.Diagnostics.SymbolStore;

namespace Garrofen.Business.Handlers.Reports
{
    public partial class BetalingenReportPlaceholderRequestHandler : IHandle<BetalingenReportPlaceholderRequest, List<BetalingenReportPlaceholder>>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ICreateReserveringPlaceholders _reserveringPlaceholders;
        private readonly ISettingsController _settings;

        /// <summary>
        /// Only stores the unit of work, the placeholder factory and the settings controller; none
        /// of them is checked for null here.
        /// </summary>
        public BetalingenReportPlaceholderRequestHandler(IUnitOfWork unitOfWork, ICreateReserveringPlaceholders createReserveringPlaceholders, ISettingsController settings)
        {
            _reserveringPlaceholders = createReserveringPlaceholders;
            _unitOfWork = unitOfWork;
            _settings = settings;
        }

        /// <summary>
        /// One row per payment of the bookings (by number, arrival and departure as asked) paid
        /// from From up to and including Until with one of the methods wijze, or (OokImports) as an
        /// imported payment, which has a journal entry; a payment with a negative method is an
        /// import. alleenTeExporteren keeps the payments whose method has a ledger account and
        /// that have no journal entry yet. Bookings in number order.
        /// </summary>
        public List<BetalingenReportPlaceholder> Handle(BetalingenReportPlaceholderRequest message)
        {
            var wijze = message.wijze ?? new int[0];
            if (wijze.Length == 0 && !message.OokImports)
            {
                return new List<BetalingenReportPlaceholder>();
            }
            var from = message.From.Date;
            var until = message.Until.Date.AddDays(1);
            var ids = _unitOfWork.Betaling.AsNoTracking()
                .Where(b => b.Datum >= from && b.Datum < until && ((message.OokImports && b.Journaalpost.HasValue) || wijze.Contains(b.Via)))
                .Select(b => b.BetalingVanReservering);
            var reserveringen = _unitOfWork.Reservering.AsNoTracking()
                .Where(r => ids.Contains(r.ID) && r.IsDeleted == null && r.Reserveringnummer >= message.FromReservationId && r.Reserveringnummer <= message.UntilReservationId
                            && r.Aankomstdatum >= message.ArrivalFrom && r.Aankomstdatum <= message.ArrivalUntil
                            && r.Vertrekdatum >= message.DepartureFrom && r.Vertrekdatum <= message.DepartureUntil)
                .OrderBy(r => r.Reserveringnummer).ToList();
            var reserveringIds = reserveringen.Select(r => r.ID).ToList();
            var betalingen = _unitOfWork.Betaling.AsNoTracking().Where(b => reserveringIds.Contains(b.BetalingVanReservering)).ToList();
            var wijzen = _unitOfWork.Betaalwijze.AsNoTracking().ToList();
            var placeholders = _reserveringPlaceholders.CreatePlaceholdersByIds(reserveringIds);

            var result = new List<BetalingenReportPlaceholder>();
            foreach (var reservering in reserveringen)
            {
                foreach (var betaling in betalingen.Where(b => b.BetalingVanReservering == reservering.ID))
                {
                    var betaalwijze = wijzen.FirstOrDefault(w => w.ID == betaling.Via);
                    if (message.alleenTeExporteren)
                    {
                        if (betaalwijze?.Grootboekrekening == null || betaling.Journaalpost.HasValue) continue;
                    }
                    else
                    {
                        if (!message.OokImports && betaling.Journaalpost.HasValue && betaling.Via < 0) continue;
                        if (betaling.Via >= 0 && !wijze.Contains(betaling.Via)) continue;
                        if (betaling.Datum < from || betaling.Datum >= until) continue;
                    }
                    result.Add(new BetalingenReportPlaceholder
                    {
                        Reserveringsnummer = reservering.Reserveringnummer, ReserveringsID = reservering.ID, Factuurnummer = reservering.Factuurnummer,
                        Factuurdatum = reservering.Factuurdatum, Aankomstdatum = reservering.Aankomstdatum, Vertrekdatum = reservering.Vertrekdatum,
                        TotaalInclusiefBtw = reservering.TotaalInclusiefBtw.GetValueOrDefault(), Betalingsdatum = betaling.Datum,
                        Betaalwijze = betaalwijze?.Naam ?? (betaling.Via < 0 ? "Import" : string.Empty), Bedrag = betaling.Bedrag, Referentie = betaling.Referentie,
                        Reservering = placeholders.FirstOrDefault(p => p.Id == reservering.ID)
                    });
                }
            }
            return result;
        }
    }
}
