/*
 * Counts guests, guest nights and unit nights per customer country for reservations in statuses 1,
 * 2 or 16 that depart within a date range. Handle gets the reservations from
 * FetchAllReserveringenOpVertrekdatum and folds them into one CbsRapportRegel per country name.
 * Reservations of customers of type 1 are skipped when ZonderEigenaren is set.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using LinqKit;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers.Reports
{
    public class GetCbsEnqueteRapportRequestHandler : IHandle<GetCbsEnqueteRapportRequest, List<CbsRapportRegel>>
    {
        private IUnitOfWork _unitOfWork;

        public GetCbsEnqueteRapportRequestHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
        }

        /// <summary>
        /// Both ends are inclusive whole days, because the time of the departure date is cut off
        /// before comparing. For example, with until 31 Jan, a departure at 31 Jan 18:00 still
        /// counts. An objectOrGroupId of 0 means no accommodation filter.
        /// </summary>
        private List<Data.Models.Reservering> FetchAllReserveringenOpVertrekdatum(DateTime from, DateTime until, int objectOrGroupId)
        {
            var allowedStatus = new[] { 1, 16, 2 };
            var accIds = new List<int>();
            if (objectOrGroupId != 0)
            {
                // The first settings record decides what the id means. When booking per group, it
                // is a group and covers all its non-deleted accommodations; otherwise it is taken
                // as a single accommodation id.
                if (_unitOfWork.Instelling.FindAll().FirstOrDefault().BoekenPerGroep)
                {
                    accIds = _unitOfWork.Accommodatie.FindWhere(a => a.IsDeleted == null && a.ReserveringGroepID == objectOrGroupId)
                        .Select(a => a.ID).ToList();
                }
                else
                {
                    accIds.Add(objectOrGroupId);
                }
                // This stays a query, so it runs inside the reservation query as a subselect. Any
                // line on those accommodations qualifies, whatever its line type.
                var resIds = _unitOfWork.ReserveringRegel.FindWhere(r => r.Accommodatie != null && accIds.Contains(r.Accommodatie.Value))
                   .Select(r => r.Reservering);

                return _unitOfWork.Reservering
                    .IncludeOptimized(r => r.Klant.Land1)
                    .IncludeOptimized(r => r.ReserveringRegel)
                    .IncludeOptimized(r => r.ReserveringReiziger)
                    .Where(r => DbFunctions.TruncateTime(r.Vertrekdatum) >= from &&
                        DbFunctions.TruncateTime(r.Vertrekdatum) <= until &&
                        r.IsDeleted == null && allowedStatus.Contains(r.Status) && resIds.Contains(r.ID))
                        .OrderBy(o => o.Aankomstdatum)
                        .ToList();
            } 
            else
            {
                // This unfiltered branch is not ordered, unlike the filtered one, so the order of
                // countries in the result can differ between the two.
                return _unitOfWork.Reservering
                    .IncludeOptimized(r => r.Klant.Land1)
                    .IncludeOptimized(r => r.ReserveringRegel)
                    .IncludeOptimized(r => r.ReserveringReiziger)
                    .Where(r => DbFunctions.TruncateTime(r.Vertrekdatum) >= from &&
                        DbFunctions.TruncateTime(r.Vertrekdatum) <= until &&
                        r.IsDeleted == null && allowedStatus.Contains(r.Status)).ToList();
            }
        }

        public List<CbsRapportRegel> Handle(GetCbsEnqueteRapportRequest message)
        {
            var rapportRegels = new List<CbsRapportRegel>();
            var reserveringen = FetchAllReserveringenOpVertrekdatum(message.From, message.Until, message.ObjectOrGroupID);

            foreach (var reservering in reserveringen)
            {
                if (message.ZonderEigenaren)
                {
                    if (reservering.Klant.KlantType == 1) continue;
                }
                // The Max with 1 makes a reservation with zero persons still count as one guest.
                var numPeople = Math.Max(reservering.AantalPersonen, 1);
                var landnaam = reservering.Klant.Land1.Landnaam;
                // Rows are matched by exact country name and appear in order of each country's
                // first reservation.
                var rapportRegel = rapportRegels.Where(t => t.Land == landnaam).FirstOrDefault();

                if (rapportRegel == null)
                {
                    rapportRegel = new CbsRapportRegel() { Land = landnaam };
                    rapportRegels.Add(rapportRegel);
                }
                rapportRegel.AantalPersonen += numPeople;
                // Nights come from dates only. For example, arrival 3 Mar 15:00 and departure 6
                // Mar 10:00 give 3 nights; with 2 persons that adds 6 guest nights and 3 unit
                // nights.
                rapportRegel.AantalOvernachtingen += (numPeople * (reservering.Vertrekdatum.Date - reservering.Aankomstdatum.Date).Days);
                rapportRegel.HuisjesOvernachtingen += (reservering.Vertrekdatum.Date - reservering.Aankomstdatum.Date).Days;
            }
            return rapportRegels;
        }
    }
}
