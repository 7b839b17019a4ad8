using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.Shared;

namespace Garrofen.Business.Handlers.Reports
{
    public class GetVertrekKostenRequestHandler :
        IHandle<GetVertrekKostenRequest, List<ReserveringPlaceholder>>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ICreateReserveringPlaceholders _reserveringPlaceholders;

        public GetVertrekKostenRequestHandler(IUnitOfWork unitOfWork, ICreateReserveringPlaceholders createReserveringPlaceholders)
        {
            _reserveringPlaceholders = createReserveringPlaceholders;
            _unitOfWork = unitOfWork;
        }

        public List<ReserveringPlaceholder> Handle(GetVertrekKostenRequest message)
        {
            var statussen = new[] { 0, 1 };
            var regelsQuery = _unitOfWork.Reserveringsregels.Query(new { message.From, message.Until, statussen, message.TerreinId }).AllAsQueryable()
                .Where(p => !p.Waitinglist);

            // A null IsSeizoensgebonden applies neither filter, so seasonal and non-seasonal
            // bookings are both kept.
            if (message.IsSeizoensgebonden == true)
            {
                regelsQuery = regelsQuery.Where(p => p.Reservering.OHulpverleners.OSeizoen != null);
            }
            else if (message.IsSeizoensgebonden == false)
            {
                regelsQuery = regelsQuery.Where(p => p.Reservering.OHulpverleners.OSeizoen == null);
            }

            // This stays a query, so the id filter below runs as a subquery in the database
            // instead of loading the ids first.
            var ids = regelsQuery.Select(p => p.Id);

            // The second query loads the full booking graph, with tracking, that the placeholder
            // factory reads.
            var reserveringsregels = _unitOfWork.Reserveringsregels.QueryB(new { CompleteReservering = true }).AllWithTracking()
                .Where(p => !p.Waitinglist)
                .Where(p => ids.Contains(p.Id))
                .Include(p => p.Reservering.ContactPersoon.Contactpersoonnaw)
                .Include(rr => rr.Bezettingsgraad.Terreinhoofdgroepen.Select(r => r.Discounttype))
                .Include(p => p.Korting)
                .Include(p => p.TerreinOnbeschikbaarheid.TerreinOnderhoudsgroep1)
                .Include(p => p.Onderhuur)
                .ToList();

            var placeholders = new List<ReserveringPlaceholder>();

            foreach (var regel in reserveringsregels)
            {
                var placeholder = _reserveringPlaceholders.Create(regel);
                // Bookings for which no placeholder is created are skipped.
                if (placeholder != null)
                {
                    // A line with no KostenTotEnMet counts as due on the booking's departure date;
                    // only the date parts are compared, so both range ends are inclusive whole
                    // days.
                    var regels = placeholder.Reserveringregels
                        .Where(rr =>
                            (rr.KostenTotEnMet.GetValueOrDefault(placeholder.Vertrekdatum).Date >= message.From.Date) &&
                                (rr.KostenTotEnMet.GetValueOrDefault(placeholder.Vertrekdatum).Date <= message.Until.Date));
                    // Zero means no extra-cost group filter; otherwise only lines whose
                    // ExtraKosten belongs to that group count.
                    if (message.ExtraKosten != 0)
                    {
                        regels = regels.Where(rr => rr.ExtraKosten != null && rr.ExtraKosten.Groep == message.ExtraKosten);
                    }
                    // A placeholder is kept only if at least one of its lines passes both the date
                    // and the group filter.
                    if (regels.Any())
                    {
                        placeholders.Add(placeholder);
                    }
                }
            }

            return placeholders.OrderBy(p => p.Terreinnaam).ToList();
        }
    }
}
