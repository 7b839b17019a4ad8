/*
 * Builds a day-by-day occupancy report for a date window: how many accommodation units are taken,
 * and how many guests by age group are present, arriving and leaving on each day. Reservations are
 * first narrowed by status, customer type, deletion, blocking and overlap with the window. Their
 * accommodation lines, the report units, the settings and the travellers are then each loaded
 * once, and every day of the loop works only on these in-memory lists. Guests are counted per
 * traveller where a reservation has travellers in the window, and otherwise from the reservation's
 * own head counts, so no reservation is counted both ways.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
namespace Garrofen.Business.Handlers.Reports
{
    /// <summary>
    /// Answers a GetBezettingsoverzichtRequest with one Bezettingsoverzicht and keeps no state
    /// between calls beyond the unit of work it is given.
    /// </summary>
    public class GetBezettingsoverzichtRequestHandler : IHandle<GetBezettingsoverzichtRequest, Bezettingsoverzicht>
    {
        private IUnitOfWork _unitOfWork;

        public GetBezettingsoverzichtRequestHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
        }
        /// <summary>
        /// The loop runs from From.Date through Until.Date inclusive. A window of the 1st to the
        /// 3rd yields three lines, and a From after Until yields none.
        /// </summary>
        public Bezettingsoverzicht Handle(GetBezettingsoverzichtRequest message)
        {
            // Cancellations never count, reservations (new, status 0) only with AlsoOptions; only
            // customers of the asked types. Reserveringdatum must be set, and the stay must
            // overlap the From..Until window.
            var statussen = message.AlsoOptions ? new[] { (int)ReserveringStatus.Annulering } : new[] { (int)ReserveringStatus.Annulering, (int)ReserveringStatus.Reservering };
            // A null KlantType list becomes empty, and then no reservation passes the filter, so a
            // request must name at least one customer type. A customer with no type is matched as
            // 0.
            var klantTypes = (message.KlantType ?? new List<KlantType>()).Select(k => (int)k).ToList();

            // Kept as a query rather than a list because it is composed twice, once into
            // reserveringen and once into the traveller join, and each of those runs its own
            // filter in the store.
            var non_blokkades = _unitOfWork.Reservering.AsNoTracking()
                .Where(r => r.Datum != null && r.IsDeleted == null && r.Aankomstdatum <= message.Until && r.Vertrekdatum >= message.From
                        && !statussen.Contains(r.Status) && klantTypes.Contains(r.Klant.KlantType ?? 0)
                        && !r.Geblokkeerd);

            // Each reservation gets two groups of its lines: accommodatieCount holds every line
            // that has a unit, and accommodatieCountNonBlock holds only those lines with nonzero
            // PrijsExclusief. Both groups are materialized here, so the per-day loop never queries
            // the store.
            var reserveringen = non_blokkades
                          .GroupJoin(_unitOfWork.ReserveringRegel.AsNoTracking().Where(k => k.Accommodatie != null), r => r.ID, k => k.Reservering, (r, k) => new { r, accommodatieCount = k })
                          .GroupJoin(_unitOfWork.ReserveringRegel.AsNoTracking().Where(k => k.Accommodatie != null && k.PrijsExclusief != 0), r => r.r.ID, k => k.Reservering, (r, k) => new
                          {
                              r.r.ID,
                              r.r.Baby,
                              r.r.Kind,
                              r.r.Jongeren,
                              r.r.Senior,
                              r.r.Volwassen,
                              r.r.Aankomstdatum,
                              r.r.Vertrekdatum,
                              r.accommodatieCount,
                              accommodatieCountNonBlock = k
                          })
                          .ToList();

            // With no settings row a default Instelling is used. The settings are only passed to
            // the traveller age-group methods in the totals below.
            var settings = _unitOfWork.Instelling.AsNoTracking().FirstOrDefault() ?? new Instelling();
            // Loaded once into memory and searched per line: the units of the asked groups (all
            // when none). A unit with no row here is dropped from every count. A unit with ExludeFromReports set stays counted only while that
            // date is on or before the cutoff.
            var excludeFrom = _unitOfWork.Accommodatie.AsNoTracking().Where(ac => ac.IsDeleted == null).Select(ac => new { ac.ID, ac.ExludeFromReports, ac.ReserveringGroepID }).ToList()
                .Where(ac => message.Groups == null || message.Groups.Contains(ac.ReserveringGroepID ?? 0)).ToList();
            // Travellers whose own stay overlaps the window and whose reservation passed the same
            // filters as reserveringen. A traveller's dates can differ from those of its
            // reservation.
            var reizigers = _unitOfWork.ReserveringReiziger.AsNoTracking()
                .Where(rr => rr.Aankomst <= message.Until && rr.Vertrek >= message.From)
                .Join(non_blokkades, rr => rr.Reservering, r => r.ID, (rr, r) => rr)
                .ToList();
            // A reservation ID can appear here once per traveller; the list is only used for
            // membership tests.
            var reserveringreizigerids = reizigers.Select(rr => rr.Reservering).ToList();

            // Reservations with no traveller in the window. Their guests are counted from the
            // head-count fields on the reservation, while the other reservations are counted per
            // traveller.
            var zonderReizigers = reserveringen.Where(r => !reserveringreizigerids.Contains(r.ID)).ToList();
            // TotaalAccommodaties counts every live unit of the asked groups, including units that
            // ExludeFromReports drops from the daily counts.
            var response = new Bezettingsoverzicht { TotaalAccommodaties = excludeFrom.Count };
            // Each day of the period gets its line, counted as below for that day.
            for (var currentDate = message.From.Date; currentDate <= message.Until.Date; currentDate = currentDate.AddDays(1))
            {
            // A line occupies a day if it starts on that day, or starts before it and ends after
            // it. KostenVanaf and KostenTotEnMet fall back to the reservation's arrival and
            // departure dates, so a line from the 3rd to the 5th occupies the 3rd and the 4th but
            // not the 5th. Accommodatie.Value cannot fail, because both groups hold only lines
            // with a unit.
            List<int> accIds = reserveringen
                .SelectMany(r => r.accommodatieCount
                    .Where(k => k.KostenVanaf.GetValueOrDefault(r.Aankomstdatum).Date == currentDate
                        || (k.KostenVanaf.GetValueOrDefault(r.Aankomstdatum).Date < currentDate && k.KostenTotEnMet.GetValueOrDefault(r.Vertrekdatum).Date > currentDate))
                    .Select(a => a.Accommodatie.Value))
                .Where(a => excludeFrom.Any(ac => a == ac.ID && (ac.ExludeFromReports == null || ac.ExludeFromReports.Value < message.From.Date)))
                .ToList();
            // Same day test as accIds, but only over lines with nonzero PrijsExclusief, and the
            // exclusion cutoff is "on or before today" instead of "before message.From". Keep both
            // lists in step if either rule changes.
            List<int> accNonBlockIds = reserveringen
                .SelectMany(r => r.accommodatieCountNonBlock
                    .Where(k => k.KostenVanaf.GetValueOrDefault(r.Aankomstdatum).Date == currentDate
                        || (k.KostenVanaf.GetValueOrDefault(r.Aankomstdatum).Date < currentDate && k.KostenTotEnMet.GetValueOrDefault(r.Vertrekdatum).Date > currentDate))
                    .Select(a => a.Accommodatie.Value))
                .Where(a => excludeFrom.Any(ac => a == ac.ID && (ac.ExludeFromReports == null || ac.ExludeFromReports.Value <= currentDate)))
                .ToList();

            // A reservation without travellers counts here when any of its units appears in accIds
            // for this day; its own dates are checked afterwards in aanwezig.
            var bezetteReserveringen = reserveringen
                .Where(r => !reserveringreizigerids.Contains(r.ID) && r.accommodatieCount.Any(ac => accIds.Contains(ac.Accommodatie.Value)))
                .ToList();
            // Travellers are matched only on their own unit being occupied today; their dates are
            // checked in aanwezigeReizigers.
            var bezetteReizigers = reizigers.Where(r => accIds.Contains(r.Accommodatie.Value)).ToList();

            // Uses the same day rule as the lines: a guest is present on the arrival day and on
            // every day before departure, but not on the departure day itself.
            var aanwezig = bezetteReserveringen
                .Where(r => r.Aankomstdatum.Date == currentDate || (r.Aankomstdatum.Date < currentDate && r.Vertrekdatum.Date > currentDate))
                .ToList();
            var aanwezigeReizigers = bezetteReizigers
                .Where(r => r.Aankomst.Value.Date == currentDate || (r.Aankomst.Value.Date < currentDate && r.Vertrek.Value.Date > currentDate))
                .ToList();
            // Arrivals and departures match the date exactly and, unlike the present counts, are
            // not filtered on accIds, so guests on excluded units or units of other groups still
            // add to them.
            var aankomend = zonderReizigers.Where(r => r.Aankomstdatum.Date == currentDate).ToList();
            var aankomendeReizigers = reizigers.Where(r => r.Aankomst.Value.Date == currentDate).ToList();
            var vertrekkend = zonderReizigers.Where(r => r.Vertrekdatum.Date == currentDate).ToList();
            var vertrekkendeReizigers = reizigers.Where(r => r.Vertrek.Value.Date == currentDate).ToList();

            // The accommodation arrival and departure counts test only a line's start or end date
            // against the day, using the same unit filter as accNonBlockIds.
            // PercentageAccommodatiesBezet is a fraction, not a percentage: 12 occupied of 48
            // units gives 0.25, and with no units it is 0 instead of a division by zero.
            response.BezettingRegels.Add(new BezettingsoverzichtRegel
            {
                Datum = currentDate,
                AantalAccommodatiesBezet = accIds.Count,
                AantalAccommodatiesBezetNonBlock = accNonBlockIds.Count,
                AanwezigBaby = aanwezig.Sum(r => r.Baby.GetValueOrDefault()) + aanwezigeReizigers.Sum(r => r.Baby(settings)),
                AanwezigKind = aanwezig.Sum(r => r.Kind.GetValueOrDefault()) + aanwezigeReizigers.Sum(r => r.Kind(settings)),
                AanwezigJongeren = aanwezig.Sum(r => r.Jongeren.GetValueOrDefault()) + aanwezigeReizigers.Sum(r => r.Jongeren(settings)),
                AanwezigSenior = aanwezig.Sum(r => r.Senior.GetValueOrDefault()) + aanwezigeReizigers.Sum(r => r.Senior(settings)),
                AanwezigVolwassen = aanwezig.Sum(r => r.Volwassen) + aanwezigeReizigers.Sum(r => r.Volwassen(settings)),
                AankomstAccommodaties = reserveringen.Sum(r => r.accommodatieCount.Count(a => a.KostenVanaf.GetValueOrDefault(r.Aankomstdatum).Date == currentDate
                        && excludeFrom.Any(ac => a.Accommodatie == ac.ID && (ac.ExludeFromReports == null || ac.ExludeFromReports.Value <= currentDate)))),
                AankomstAccommodatiesNonBlock = reserveringen.Sum(r => r.accommodatieCountNonBlock.Count(a => a.KostenVanaf.GetValueOrDefault(r.Aankomstdatum).Date == currentDate
                        && excludeFrom.Any(ac => a.Accommodatie == ac.ID && (ac.ExludeFromReports == null || ac.ExludeFromReports.Value <= currentDate)))),
                AankomstBaby = aankomend.Sum(r => r.Baby.GetValueOrDefault()) + aankomendeReizigers.Sum(r => r.Baby(settings)),
                AankomstKind = aankomend.Sum(r => r.Kind.GetValueOrDefault()) + aankomendeReizigers.Sum(r => r.Kind(settings)),
                AankomstJongeren = aankomend.Sum(r => r.Jongeren.GetValueOrDefault()) + aankomendeReizigers.Sum(r => r.Jongeren(settings)),
                AankomstSenior = aankomend.Sum(r => r.Senior.GetValueOrDefault()) + aankomendeReizigers.Sum(r => r.Senior(settings)),
                AankomstVolwassen = aankomend.Sum(r => r.Volwassen) + aankomendeReizigers.Sum(r => r.Volwassen(settings)),
                VertrekAccommodaties = reserveringen.Sum(r => r.accommodatieCount.Count(a => a.KostenTotEnMet.GetValueOrDefault(r.Vertrekdatum).Date == currentDate
                        && excludeFrom.Any(ac => a.Accommodatie == ac.ID && (ac.ExludeFromReports == null || ac.ExludeFromReports.Value <= currentDate)))),
                VertrekAccommodatiesNonBlock = reserveringen.Sum(r => r.accommodatieCountNonBlock.Count(a => a.KostenTotEnMet.GetValueOrDefault(r.Vertrekdatum).Date == currentDate
                        && excludeFrom.Any(ac => a.Accommodatie == ac.ID && (ac.ExludeFromReports == null || ac.ExludeFromReports.Value <= currentDate)))),
                VertrekBaby = vertrekkend.Sum(r => r.Baby.GetValueOrDefault()) + vertrekkendeReizigers.Sum(r => r.Baby(settings)),
                VertrekKind = vertrekkend.Sum(r => r.Kind.GetValueOrDefault()) + vertrekkendeReizigers.Sum(r => r.Kind(settings)),
                VertrekJongeren = vertrekkend.Sum(r => r.Jongeren.GetValueOrDefault()) + vertrekkendeReizigers.Sum(r => r.Jongeren(settings)),
                VertrekSenior = vertrekkend.Sum(r => r.Senior.GetValueOrDefault()) + vertrekkendeReizigers.Sum(r => r.Senior(settings)),
                VertrekVolwassen = vertrekkend.Sum(r => r.Volwassen) + vertrekkendeReizigers.Sum(r => r.Volwassen(settings)),
                PercentageAccommodatiesBezet = excludeFrom.Count == 0 ? 0 : (decimal)accIds.Count / excludeFrom.Count
            });
            }

            // The response is returned even when the loop added no lines.
            return response;
        }
    }
}
