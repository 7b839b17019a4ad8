/*
 * Builds an owner's occupancy dashboard for one calendar year. It starts from a single object and,
 * when the group option is set and the object bills from a pool, widens the selection to every
 * qualifying object in the requested groups. It then reads booked periods for the year through the
 * booked-periods handler and splits them into occupied, blocked, own-booking and free shares. All
 * percentages are whole numbers from integer division over the year's total object-days.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers.Reservation
{
    public class GetOwnerDashboardOccupancyRequestHandler : IHandleAsync<GetOwnerDashboardOccupancyRequest, GetOwnerDashboardOccupancyResponse>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ILog _logger;
        public GetOwnerDashboardOccupancyRequestHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
            _logger = LogManager.GetLogger(GetType());
        }

        public async Task<GetOwnerDashboardOccupancyResponse> Handle(GetOwnerDashboardOccupancyRequest message)
        {
            var response = new GetOwnerDashboardOccupancyResponse();
            // The nested handler shares this unit of work, so its queries run against the same
            // data context.
            var getBookedPeriodsHander = new GetBookedPeriodsHander(_unitOfWork);
            var selectedIds = new List<int>();
            selectedIds.Add(message.ObjectID);
            if (message.SelectGroup)
            {
                var now = DateTime.Now;
                // Yields null when the object is missing, excluded from reports, not pool-billed
                // or has no group; the selection then stays this one object, and the group fields
                // of the response are left unset.
                int? myId = await _unitOfWork.Accommodatie.FindWhere(a => a.ID == message.ObjectID &&
                                                                          (a.ExludeFromReports == default ||
                                                                           a.ExludeFromReports <= now) &&
                                                                          a.AfrekenenUitPoule).Select(a => a.ReserveringGroepID).FirstOrDefaultAsync();
                if (myId.HasValue)
                {
                    // Adds the object's own group to the caller's request list, so the wider query
                    // below always includes that group.
                    message.AlsoSelectGroups.Add(myId.Value);
                    // Replaces the single-object selection with all non-deleted, enabled,
                    // reportable, pool-billed objects in any listed group.
                    selectedIds = await _unitOfWork.Accommodatie.FindWhere(a => a.IsDeleted == default &&
                                                                                a.Disabled == false &&
                                                                                (a.ExludeFromReports == default ||
                                                                                 a.ExludeFromReports <= now) &&
                                                                                a.AfrekenenUitPoule &&
                                                                                a.ReserveringGroepID != null &&
                                                                                message.AlsoSelectGroups.Contains(a.ReserveringGroepID.Value)).Select(a => a.ID).ToListAsync();
                    var connectedGroupIds = new List<int>();
                    var id = _unitOfWork.ReserveringGroep.FindById(myId.Value);
                    // Entries that do not parse as integers are skipped, so "3, 7,x" yields 3 and
                    // 7.
                    foreach (var idString in id.ConnectedGroupsForMyEnvironment.Split(','))
                    {
                        if (int.TryParse(idString.Trim(), out int val))
                        {
                            connectedGroupIds.Add(val);
                        }
                    }

                    // Offers only the connected groups that exist; ids with no matching group
                    // simply drop out.
                    response.CanAlsoSelectGroups = await _unitOfWork.ReserveringGroep.FindWhere(g => connectedGroupIds.Contains(g.ID)).Select(g => new ReservationGroup()
                    {
                        ID = g.ID,
                        Name = g.Naam
                    }).ToArrayAsync();
                    response.NumberOfObjects = selectedIds.Count();
                }
            }
            // The owner is matched by type 1, case-insensitive email and auth id; with no match,
            // own usage counts as zero days.
            var yourResult = await _unitOfWork.Klant.FindWhere(k => k.KlantType == 1 &&
                                                                    k.Email.ToLower() == message.Email.ToLower() &&
                                                                    k.Openid == message.UserAuthId).Select(k => new
                                                                     {
                                                                         k.ID,
                                                                         k.AantalDagenEigengebruik
                                                                     }).FirstOrDefaultAsync();
            
            // Covers the year from 1 January up to the next 1 January, with periods kept separate
            // and the owner's own bookings included.
            var items = await getBookedPeriodsHander.Handle(new GetBookedPeriodsRequest()
            {
                ConcatPeriods = false,
                From = new DateTime(message.Year, 1, 1),
                Until = new DateTime(message.Year + 1, 1, 1),
                GetOwnBookings = true,
                ObjectIds = selectedIds
            });
            // Counts one full year per selected object, for example 366 × 3 = 1098 for three
            // objects in 2024.
            var totalDaysInIncomeYear = (DateTime.IsLeapYear(message.Year) ? 366 : 365) * selectedIds.Count();
            // Integer division truncates, so 50 days gives 5000 / 1098 = 4.
            response.PercentageOwnUsage = (yourResult?.AantalDagenEigengebruik ?? 0) * 100 / totalDaysInIncomeYear;

            response.Occupancy = new List<OwnerOccupancy>();

            response.Occupancy.Add(new OwnerOccupancy()
            {
                OwnerOccupancyType = OwnerOccupancyType.Occupied,
                BookedPeriods = items.Where(o => !o.IsOwner && !o.IsBlocked).ToList(),
                Percentage = (items.Where(o => !o.IsOwner && !o.IsBlocked).Sum(o => (o.Departure - o.Arrival).Days) * 100 / totalDaysInIncomeYear)
            });

            response.Occupancy.Add(new OwnerOccupancy()
            {
                OwnerOccupancyType = OwnerOccupancyType.Blocked,
                BookedPeriods = items.Where(o => o.IsBlocked).ToList(),
                Percentage = (items.Where(o => o.IsBlocked).Sum(o => (o.Departure - o.Arrival).Days) * 100 / totalDaysInIncomeYear)
            });

            response.Occupancy.Add(new OwnerOccupancy()
            {
                OwnerOccupancyType = OwnerOccupancyType.Ownbooking,
                BookedPeriods = items.Where(o => o.IsOwner).ToList(),
                Percentage = (items.Where(o => o.IsOwner).Sum(o => (o.Departure - o.Arrival).Days) * 100 / totalDaysInIncomeYear)
            });

            response.Occupancy.Add(new OwnerOccupancy()
            {
                OwnerOccupancyType = OwnerOccupancyType.Free,
                BookedPeriods = new List<BookedPeriod>(),
                Percentage = ((totalDaysInIncomeYear - items.Select(o => (o.Departure - o.Arrival).Days).Sum()) * 100 / totalDaysInIncomeYear)
            });
            // Subtracts the own-booking share from the own-usage share, with each term truncated
            // separately. For example 4 − 2 = 2, and the result goes negative when own bookings
            // exceed the own-usage days.
            response.PercentageOwnUsage -= (items.Where(o => o.IsOwner).Sum(o => (o.Departure - o.Arrival).Days) * 100 / totalDaysInIncomeYear);

            return response;
        }
    }
}
