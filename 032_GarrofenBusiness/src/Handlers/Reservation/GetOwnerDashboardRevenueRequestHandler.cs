/*
 * Builds a twelve-month revenue overview of one accommodation for its owner's dashboard. It looks
 * up the requesting Klant and the accommodation given by ObjectID. Visibility comes from the
 * accommodation's OmzetEigenaarTonen flag, falling back to the Klant's flag and then the online
 * settings. When revenue is hidden, twelve zero months are returned. Otherwise it adds up amounts
 * by arrival month and scales each month against the highest month. Without AfrekenenUitPoule the
 * amounts are the Rent of bookings from GetOwnerDashboardBookingsRequestHandler; with it they are
 * the PrijsInclusief of every ReserveringRegel of reservations fetched per group.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Data.Interfaces;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Requests;
using ServiceStack;
using Klant = Garrofen.Data.Models.Klant;
using Garrofen.Data.Models;
using System.Data.Entity;
using Reservering = Garrofen.Data.Models.Reservering;

namespace Garrofen.Business.Handlers.Reservation
{
    public class GetOwnerDashboardRevenueRequestHandler : IHandleAsync<GetOwnerDashboardRevenueRequest, GetOwnerDashboardRevenueResponse>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ILog _logger;
        private readonly ISettingsController _settingsController;

        public GetOwnerDashboardRevenueRequestHandler(IUnitOfWork unitOfWork, ISettingsController settingsController)
        {
            _unitOfWork = unitOfWork;
            _logger = LogManager.GetLogger(GetType());
            _settingsController = settingsController;
        }

        public async Task<GetOwnerDashboardRevenueResponse> Handle(GetOwnerDashboardRevenueRequest message)
        {
            var responce = new GetOwnerDashboardRevenueResponse();

            // The Klant must have KlantType 1, the request email compared case-insensitively, and
            // an Openid equal to UserAuthId; only ID and OmzetEigenaarTonen are read.
            var klantDb = await _unitOfWork.Klant.FindWhere(k => k.KlantType == 1 && k.Email.ToLower() == message.Email.ToLower() && k.Openid == message.UserAuthId).Select(k => new { k.ID, k.OmzetEigenaarTonen }).FirstOrDefaultAsync();

            var  accommodatieDb = await _unitOfWork.Accommodatie.FindWhere(a => a.ID == message.ObjectID).Select(a => new { a.OmzetEigenaarTonen, a.AfrekenenUitPoule, a.ReserveringGroepID }).FirstOrDefaultAsync();

            // The ?? chain takes the first non-null flag: the accommodation's, then the Klant's,
            // then the online setting. For example, a null accommodation flag and a Klant flag of
            // false give false without consulting the settings.
            var showRevenue = accommodatieDb.OmzetEigenaarTonen ?? klantDb.OmzetEigenaarTonen ?? _settingsController.GetSettingsOnline().OmzetEigenarenTonen;

            // Months 1 to 12 are always present, so the response covers a full year with zeros
            // even when revenue is hidden or there are no bookings.
            for (var i = 1; i <= 12; i++)
            {
                responce.Revenue.Add(new OwnerRevenue() { Month = i,  Revenue = 0M, Percentage = 0M});
            }
            responce.ShowRevenue = showRevenue;

            if (!showRevenue)
            {
                return responce;
            }


            var settings = _settingsController.GetSettingsOnline();
            var viewPerDay = settings.OmzetDagbasis;
            var includeParkDetermination = settings.OmzetOverHelePark;

            var afrekenenUitPoule = accommodatieDb.AfrekenenUitPoule;
            // Without AfrekenenUitPoule the revenue comes from this accommodation's own bookings,
            // requested with the same year, object, email and UserAuthId.
            if (!afrekenenUitPoule)
            {
                var handler = new GetOwnerDashboardBookingsRequestHandler(_unitOfWork, _settingsController, null);
                var request = new GetOwnerDashboardBookingsRequest
                {
                    Year = message.Year,
                    ObjectID = message.ObjectID,
                    Email = message.Email,
                    UserAuthId = message.UserAuthId
                };
                var bookingsResponce = await handler.Handle(request);
                decimal max = 0;
                // Each booking's Rent is added to the month of its arrival date, so a stay that
                // starts on 30 March counts fully in March.
                foreach (var booking in bookingsResponce.Bookings)
                {
                    foreach (var item in responce.Revenue)
                    {
                        if (item.Month == booking.Arrival.Month)
                        {
                            item.Revenue += booking.Rent;
                            max = Math.Max(max, item.Revenue);
                        }
                    }
                }
                foreach (var item in responce.Revenue)
                {
                    // Percentages are relative to the best month, not to the yearly total: a month
                    // of 500 against a best month of 2000 gives 25. When max stays 0, every
                    // percentage stays 0 and no division by zero occurs.
                    if (max > 0)
                    {
                        item.Percentage = item.Revenue * 100 / max;
                    }
                }
            }
            else
            {
                var handler = new FetchReservationsForGroupRequestHandler(_unitOfWork);

                FetchReservationsForGroupRequest request = null;
                // With the OmzetOverHelePark setting on, the fetch request is built from the flag
                // true and the year instead of from a group list.
                if (includeParkDetermination)
                {
                    request = new FetchReservationsForGroupRequest(true, message.Year);
                }
                else
                {
                    // The accommodation's group is loaded, and its ConnectedGroupsForMyEnvironment
                    // text is split on commas. Entries that do not parse as integers are skipped,
                    // so "3, 7,,x" yields 3 and 7.
                    var currGroep = _unitOfWork.ReserveringGroep.FindById(accommodatieDb.ReserveringGroepID.Value);

                    var selectedIds = new List<int>();
                    foreach (var id in currGroep.ConnectedGroupsForMyEnvironment.Split(','))
                    {
                        if (int.TryParse(id.Trim(), out var result))
                        {
                            selectedIds.Add(result);
                        }
                    }

                    // The connected groups are returned with their ID and Naam, so the client can
                    // offer them for selection.
                    responce.CanAlsoSelectGroups = await _unitOfWork.ReserveringGroep.FindWhere(g => selectedIds.Contains(g.ID)).Select(g => new ReservationGroup { ID = g.ID, Name = g.Naam }).ToArrayAsync();

                    // Requested groups outside the connected list are ignored, and the
                    // accommodation's own group is always added.
                    var requestedGroups = message.AlsoSelectGroups.Where(g => selectedIds.Contains(g)).ToList();
                    requestedGroups.Add(accommodatieDb.ReserveringGroepID.GetValueOrDefault());

                    request = new FetchReservationsForGroupRequest(requestedGroups.ToArray(), message.Year);
                }

                var bookingsResponce = await handler.Handle(request);
                decimal max = 0;
                foreach (var booking in bookingsResponce.Reservations)
                {
                    // Every ReserveringRegel adds its PrijsInclusief to the reservation's arrival
                    // month. A July reservation with lines of 100 and 50 adds 150 to month 7.
                    foreach (var regel in booking.ReserveringRegel)
                    {
                        foreach (var item in responce.Revenue)
                        {
                            if (item.Month == booking.Aankomstdatum.Month)
                            {
                                item.Revenue += regel.PrijsInclusief;
                                max = Math.Max(max, item.Revenue);
                            }
                        }
                    }
                }
                foreach (var item in responce.Revenue)
                {
                    if (max > 0)
                    {
                        item.Percentage = item.Revenue * 100 / max;
                    }
                }

                // NumberOfObjects is set only on this path, from the fetched result's
                // AccommodationCount.
                responce.NumberOfObjects = bookingsResponce.AccommodationCount;
            }

            return responce;
        }
    }
}
