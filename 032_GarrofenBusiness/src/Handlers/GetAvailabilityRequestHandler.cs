/*
 * Reports, day by day, how many accommodations of one reservation group are not Gereserveerd, but
 * only for the days affected by changes. First the affected date ranges are gathered from
 * reservations modified since ChangedSince, or the whole From–Until span is used when ChangedSince
 * is not given. The group's non-deleted accommodations are then passed to
 * ReserveringLijstController. Its per-day availability rows are counted for each affected date,
 * and any error row for a date forces that day's count to zero.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma;
using Garrofen.ReserveringsProgramma.Controllers;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Data.Entity.Infrastructure;
using System.Linq;
using System.Threading.Tasks;
using BeschikBaarheidEnum = Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference.BeschikbaarHeidEnum;

using BeschikbaarheidResp = Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference.Beschikbaarheid;

namespace Garrofen.Business.Handlers
{
    public class GetAvailabilityRequestHandler : IHandleAsync<GetAvailabilityRequest, List<Availability>>
    {
        private readonly ILog _logger;
        private readonly IUnitOfWork _unitOfWork;

        public GetAvailabilityRequestHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
            _logger = LogManager.GetLogger(GetType());
        }

        public async Task<List<Availability>> Handle(GetAvailabilityRequest message)
        {
            _logger.Info(nameof(GetAvailabilityRequestHandler), message);
            // These are the days to report: a day from From to Until yields an entry only if it
            // intersects one of these ranges, and overlapping or duplicate ranges are harmless
            // because only Any is checked.
            var changesindices = new List<DateRange>();

            if (message.ChangedSince.HasValue)
            {
                var changedSince = message.ChangedSince.Value.ToUniversalTime();
                // If no reservation changed since the cut-off, this list stays empty and the
                // handler returns an empty list.
                var changedReservations = await _unitOfWork.Reservering.FindWhere(r => r.DatumtijdLaatstGewijzigd >= changedSince).ToListAsync();

                foreach (var reservation in changedReservations)
                {
                    changesindices.Add(new DateRange(reservation.Aankomstdatum.Date, reservation.Vertrekdatum.Date, false));
                }
            }
            else
            {
                //no valid changedSince param, so use the whole range
                changesindices.Add(new DateRange(message.From, message.Until, false));
            }

            // Only ID and OnlineBeschikbaar are read from the database and copied into new,
            // detached Accommodatie objects, which is all the availability lookup receives.
            var accs = (await _unitOfWork
                .Accommodatie
                .AsNoTracking()
                .Where(a => !a.IsDeleted.HasValue && a.ReserveringGroepID == message.GroupId).Select(a => new { a.ID, a.OnlineBeschikbaar })
                .ToListAsync()).Select(a => new Accommodatie { ID = a.ID, OnlineBeschikbaar = a.OnlineBeschikbaar }).ToList();

            var beschikbaarheidList = new List<BeschikbaarheidResp>();

            // Rows are fetched once for the full From–Until span, even when only a few days
            // changed, and are filtered per day in the loop below.
            beschikbaarheidList.AddRange(
                await ReserveringLijstController.GetBeschikbaarheidAsync(
                    accs,
                    message.From.Date, message.Until.Date,
                    _unitOfWork
                ));

            var result = new List<Availability>();

            // process results
            var from = message.From;
            // The loop compares dates only, so a time of day on From or Until doesn't drop a day;
            // for example, From 1 March 15:00 to Until 3 March gives three iterations.
            while (from.Date <= message.Until.Date)
            {
                int count = 0;

                if (changesindices.Any(d=>d.IntersectsWith(new DateRange(from.Date, from.Date, false))))
                {
                    // An accommodation counts as available unless its status is Gereserveerd
                    // (booked or not bookable online); e.g. five rows on a day with two Gereserveerd gives 3.
                    count = beschikbaarheidList
                        .Where(b => b.Datum.Date == from.Date)
                        .Where(b => b.BeschikbaarEnum != BeschikBaarheidEnum.Gereserveerd)
                        .Count();

                    // The error check runs after counting, so one erroneous row overrides any
                    // count for that date.
                    if (beschikbaarheidList.Any(b => b.Datum.Date == from.Date && b.IsFout == true))
                    {
                        // if an error is returned for this date, report no availability
                        count = 0;
                    }

                    result
                        .Add(new Availability
                        {
                            AmountAvailable = Math.Max(0, count),
                            Date = from.Date,
                            GroupID = message.GroupId
                        });
                }

                from = from.AddDays(1);
            }

            // Days outside every changed range are left out rather than reported as zero.
            return result;
        }
    }
}
