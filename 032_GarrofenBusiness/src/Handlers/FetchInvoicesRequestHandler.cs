/*
 * Returns invoiced, non-deleted reservations changed after a date, with their lines attached, and
 * each line gets its accommodation, extra cost and BtwPercentage records. Each related set is
 * fetched with one query over all the needed ids and then linked in memory, so the number of
 * queries stays fixed however many reservations match. The lines must be loaded first, because the
 * other three loaders find them through the reservations.
 */
using ServiceStack.Logging;
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers
{
    public class FetchInvoicesRequestHandler : IHandleAsync<FetchInvoicesRequest, List<Data.Models.Reservering>>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;

        public FetchInvoicesRequestHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task<List<Data.Models.Reservering>> Handle(FetchInvoicesRequest message)
        {
            _log.Info("FetchInvoicesRequestHandler", message);

            // This is the same floor as in the customer fetch: no ChangedSince earlier than 1
            // January of the previous year is accepted.
            var minimum = new DateTime(DateTime.Now.Year - 1, 1, 1);
            if (message.ChangedSince < minimum)
            {
                throw new InvalidOperationException($"Method cannot be called with a changedsince date before {minimum:d}");
            }

            // The date test is strictly after ChangedSince, so a reservation changed exactly at
            // that moment is left out.
            var reserveringen = await _UnitOfWork.Reservering
                .AsNoTracking()
                .Where(r => r.DatumtijdLaatstGewijzigd > message.ChangedSince && r.Factuurnummer >= message.FromInvoiceNumber && r.Factuurnummer != null && r.IsDeleted == null)
                .ToListAsync();

            await LoadReserveringRegels(reserveringen);


            // regels is lazy, and each loader below enumerates it again. It always walks the same
            // in-memory lists, so all three loaders update the same line objects.
            var regels = reserveringen.SelectMany(r=>r.ReserveringRegel);

            await LoadAccommodaties(regels);
            await LoadKosten(regels);
            await LoadBtwPercentage(regels);

            return reserveringen;
        }

        /// <summary>
        /// Each reservation's ReserveringRegel is replaced with a new list of its own lines, and
        /// that list stays empty when the reservation has none.
        /// </summary>
        private async Task LoadReserveringRegels(IEnumerable<Data.Models.Reservering> result)
        {
            var ids = result.Select(r => r.ID);
            var reservering = await _UnitOfWork.ReserveringRegel.AsNoTracking().Where(b => ids.Contains(b.Reservering)).ToListAsync();
            foreach (var acc in result)
            {
                acc.ReserveringRegel = new List<Data.Models.ReserveringRegel>();
                var kinderen = reservering.Where(i => i.Reservering == acc.ID).ToList();
                foreach (var c in kinderen)
                {
                    acc.ReserveringRegel.Add(c);
                }
            }
        }

        /// <summary>
        /// Lines without an accommodation id are left untouched, and a line whose id matches no
        /// record gets null.
        /// </summary>
        private async Task LoadAccommodaties(IEnumerable<Data.Models.ReserveringRegel> result)
        {
            var ids = result.Where(r=>r.Accommodatie.HasValue).Select(r => r.Accommodatie);
            var layout = await _UnitOfWork.Accommodatie.AsNoTracking().Where(b => ids.Contains(b.ID)).ToListAsync();
            foreach (var acc in result)
            {
                if (acc.Accommodatie != null)
                {
                    acc.Accommodatie1 = layout.FirstOrDefault(a => a.ID == acc.Accommodatie.Value);
                }
            }
        }

        /// <summary>
        /// This works like LoadAccommodaties but for extra costs: only lines with an Extrakosten id
        /// are set, and they get null when no record matches.
        /// </summary>
        private async Task LoadKosten(IEnumerable<Data.Models.ReserveringRegel> result)
        {
            var ids = result.Where(r => r.Extrakosten.HasValue).Select(r => r.Extrakosten);
            var layout = await _UnitOfWork.ExtraKosten.AsNoTracking().Where(b => ids.Contains(b.ID)).ToListAsync();
            foreach (var acc in result)
            {
                if (acc.Extrakosten != null)
                {
                    acc.ExtraKosten1 = layout.FirstOrDefault(a => a.ID == acc.Extrakosten.Value);
                }
            }
        }

        /// <summary>
        /// Every line is assigned here, with no HasValue test, so a line whose Percentage matches
        /// no record ends up with null.
        /// </summary>
        private async Task LoadBtwPercentage(IEnumerable<Data.Models.ReserveringRegel> result)
        {
            var ids = result.Select(r => r.Percentage);
            var layout = await _UnitOfWork.BtwPercentage.AsNoTracking().Where(b => ids.Contains(b.ID)).ToListAsync();
            foreach (var acc in result)
            {
                acc.BtwPercentage = layout.FirstOrDefault(a => a.ID == acc.Percentage);
            }
        }

    }
}
