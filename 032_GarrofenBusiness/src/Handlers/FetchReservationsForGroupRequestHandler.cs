/*
 * Gathers one year's reservations for a revenue report on either the whole park or a set of
 * reservation groups, and counts the accommodations the report covers. It first builds a deferred
 * query of the qualifying accommodation IDs. The first online settings row then picks one of two
 * paths. In the first, the monthly booking-status figures from GetBoekingsstandHandler become one
 * synthetic reservation per month, built by CreateReservation. In the second, the real
 * reservations on those accommodations are loaded from the database.
 */
using Garrofen.Business.Handlers.Reports;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using ServiceStack.Logging;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers
{
    public class FetchReservationsForGroupRequestHandler : IHandleAsync<FetchReservationsForGroupRequest, FetchReservationsForGroupResult>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _unitOfWork;

        public FetchReservationsForGroupRequestHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// Builds an unsaved one-night reservation that arrives on the 1st and leaves on the 2nd of
        /// the given month. Its only line holds the revenue as PrijsInclusief, and that line's
        /// accommodation has only its group ID set. Nothing here adds it to the unit of work.
        /// </summary>
        private Reservering CreateReservation(int year, int month, int group, decimal revenue)
        {
            var reservation = new Reservering();
            reservation.Aankomstdatum = new DateTime(year, month, 1);
            reservation.Vertrekdatum = new DateTime(year, month, 2);
            reservation.Klant = new Klant { Contactpersoon = "", KlantType = 0 };
            reservation.ReserveringRegel.Add(new ReserveringRegel() { Accommodatie1 = new Accommodatie() { ReserveringGroepID = group }, PrijsInclusief = revenue, RegelSoort = RegelSoort.NoChange });
            return reservation;
        }

        public async Task<FetchReservationsForGroupResult> Handle(FetchReservationsForGroupRequest message)
        {
            var result = new FetchReservationsForGroupResult();
            _log.Info("FetchReservationsForGroupRequestHandler", message);
            // For year Y the window runs from 1 January Y through 1 January Y+1. Only the
            // real-reservation path below uses it, with an inclusive upper bound.
            var from = new DateTime(message.Year, 1, 1);
            var until = new DateTime(message.Year + 1, 1, 1);
            var now = DateTime.Now;


            // The query stays deferred, so each later ToArrayAsync or CountAsync runs it against
            // the database again.
            IQueryable<int> accommodatieIds;
            // An accommodation qualifies when it is not deleted, AfrekenenUitPoule is set, and
            // ExludeFromReports is either empty or already past. Without WholePark it must also
            // belong to one of the requested groups.
            if (message.WholePark)
                accommodatieIds = _unitOfWork.Accommodatie.FindWhere(a => a.IsDeleted == null && (a.ExludeFromReports == null || a.ExludeFromReports <= now) && a.AfrekenenUitPoule).Select(a => a.ID);
            else
                accommodatieIds = _unitOfWork.Accommodatie.FindWhere(a => a.ReserveringGroepID != null && message.GroupId.Contains(a.ReserveringGroepID.Value) && a.IsDeleted == null && (a.ExludeFromReports == null || a.ExludeFromReports <= now) && a.AfrekenenUitPoule).Select(a => a.ID);

            // When no settings row exists, FirstOrDefaultAsync yields false, so the real
            // reservations are loaded.
            if (await _unitOfWork.InstellingenOnline.FindAll()
                .Select(i => i.OmzetDagbasis).FirstOrDefaultAsync())
            {
                var boekingsstandByType = new GetBoekingsstandHandler(_unitOfWork);
                var stand = boekingsstandByType.Handle(new GetTargetPerTypeRequest
                {
                    Year = message.Year,
                    FilterAccommodations = await accommodatieIds.ToArrayAsync()
                });
                result.AccommodationCount = await accommodatieIds.CountAsync();
                var reservations = new List<Reservering>();
                foreach (var c in stand)
                {
                    // For the whole park only the row with GroepID 0 is used; otherwise each row
                    // whose group was requested is used. Each match adds twelve reservations, one
                    // per month, so three requested groups give 36.
                    if ((c.GroepID == 0 && message.WholePark) || (message.GroupId != null && message.GroupId.Contains(c.GroepID) && !message.WholePark))
                    {
                        reservations.Add(CreateReservation(message.Year, 1, c.GroepID, c.Jan.HuurOmzet));
                        reservations.Add(CreateReservation(message.Year, 2, c.GroepID, c.Feb.HuurOmzet));
                        reservations.Add(CreateReservation(message.Year, 3, c.GroepID, c.Mrt.HuurOmzet));
                        reservations.Add(CreateReservation(message.Year, 4, c.GroepID, c.Apr.HuurOmzet));
                        reservations.Add(CreateReservation(message.Year, 5, c.GroepID, c.Mei.HuurOmzet));
                        reservations.Add(CreateReservation(message.Year, 6, c.GroepID, c.Jun.HuurOmzet));
                        reservations.Add(CreateReservation(message.Year, 7, c.GroepID, c.Jul.HuurOmzet));
                        reservations.Add(CreateReservation(message.Year, 8, c.GroepID, c.Aug.HuurOmzet));
                        reservations.Add(CreateReservation(message.Year, 9, c.GroepID, c.Sep.HuurOmzet));
                        reservations.Add(CreateReservation(message.Year, 10, c.GroepID, c.Okt.HuurOmzet));
                        reservations.Add(CreateReservation(message.Year, 11, c.GroepID, c.Nov.HuurOmzet));
                        reservations.Add(CreateReservation(message.Year, 12, c.GroepID, c.Dec.HuurOmzet));                        
                    }
                }
                result.Reservations = reservations;
            }
            else
            {
                // Translated to SQL, this gives the distinct reservation IDs that have at least
                // one line on a qualifying accommodation.
                var subquery = _unitOfWork.ReserveringRegel.AsNoTracking().Where(r => r.Accommodatie != null).Where(r => accommodatieIds.Contains(r.Accommodatie.Value)).Select(r => r.Reservering).Distinct();
                // A reservation is kept when it is not deleted, its status is HuurVerhouding or
                // Optie, and it arrives within the year window. Its customer and its lines'
                // accommodations are loaded eagerly, and results are ordered by Aanbetalingsdatum.
                var reserveringen = _unitOfWork.Reservering.IncludeOptimizedByPath("Klant").IncludeOptimizedByPath("ReserveringRegel.Accommodatie1")
                    .Where(r => subquery.Contains(r.ID) && r.IsDeleted == null && (r.Aankomstdatum >= from && r.Aankomstdatum <= until) && (r.Status == (int)ReserveringStatus.HuurVerhouding || r.Status == (int)ReserveringStatus.Optie))
                    .OrderBy(r => r.Aanbetalingsdatum);
                result.AccommodationCount = await accommodatieIds.CountAsync();
                result.Reservations = await reserveringen.ToListAsync();
            }
            return result;
        }
    }
}
