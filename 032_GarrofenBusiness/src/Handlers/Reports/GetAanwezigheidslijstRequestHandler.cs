/*
 * Builds the attendance list for one day. It selects reservations that are not deleted, have an
 * allowed status and are present on the requested date, either by their own stay or by one of
 * their lines' cost periods. The date filter is optionally narrowed to reservations changed since
 * a given moment, and any reservation with a line on the accommodation named CashAccount is left
 * out. The query is composed lazily and only runs when the ordered IDs are materialized; those IDs
 * go to the placeholder creator, whose objects are returned.
 */
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;

namespace Garrofen.Business.Handlers.Reports
{
    public class GetAanwezigheidslijstRequestHandler : IHandle<GetAanwezigheidslijstRequest, List<ReserveringPlaceholder>>
    {
        private readonly IUnitOfWork _unitOfWork; 
        private readonly ICreateReserveringPlaceholders _reserveringPlaceholders;

        public GetAanwezigheidslijstRequestHandler(IUnitOfWork unitOfWork, ICreateReserveringPlaceholders createReserverinPlaceholder)
        {
            _reserveringPlaceholders = createReserverinPlaceholder;
            _unitOfWork = unitOfWork;
        }
        public List<ReserveringPlaceholder> Handle(GetAanwezigheidslijstRequest message)
        {
            // Statuses to include (as 030's lists); Reservering is only added when plain reservations are
            // requested, the other three always apply.
            int[] mvrItems;
            // The array is used inside the query through Contains, which Entity Framework turns
            // into an IN list on Status.
            if (message.InclusiefReserveringen)
            {
                mvrItems = new int[4] {(int)ReserveringStatus.Reservering, (int)ReserveringStatus.Bevestiging, (int)ReserveringStatus.Factuur, (int)ReserveringStatus.DeelFactuur };
            }
            else
            {
                mvrItems = new int[3] { (int)ReserveringStatus.Bevestiging, (int)ReserveringStatus.Factuur, (int)ReserveringStatus.DeelFactuur };
            }

            // The request's own value is overwritten with its UTC form, so the caller sees the
            // change; the query below compares DatumtijdLaatstGewijzigd with this converted value.
            if (message.AangepastVanaf != null)
            {
                message.AangepastVanaf = ((DateTime)message.AangepastVanaf).ToUniversalTime();
            }

            //Filter the ones that are paid by cashaccount
            var cashAccountreservations = _unitOfWork.Accommodatie.AsNoTracking()
                                        .Join(_unitOfWork.ReserveringRegel.AsNoTracking(),
                                                a => a.ID,
                                                r => r.Accommodatie,
                                                (a, r) => new { a, r })
                                        .Where(h => h.a.Naam == "CashAccount")
                                        .Select(h => h.r.Reservering);

            // The join gives one row per reservation line, so a reservation can match on its own
            // stay or on any one line's cost period, and its ID can appear once per matching line.
            // The cash-account query above is not run separately but becomes a subquery here.
            // Dates are compared by day with an exclusive end: arrival on the 3rd and departure on
            // the 5th matches the 3rd and 4th, not the 5th.
            var reserveringen = _unitOfWork.Reservering.AsNoTracking()
                                        .Join(_unitOfWork.ReserveringRegel.AsNoTracking(),
                                                r => r.ID,
                                                rr => rr.Reservering,
                                                (r, rr) => new { r, rr })
                                        .Where(h =>  //Geen verwijderde regels tonen
                                                    (h.r.IsDeleted == null)
                                                    //Filter op de mvrStatus
                                                    && (mvrItems.Contains(h.r.Status))
                                                     //Filter alleen de reserveringen die op dit tijdstip aanwezig moeten zijn
                                                    && (
                                                    (
                                                      ((DbFunctions.TruncateTime(h.r.Aankomstdatum) <= DbFunctions.TruncateTime(message.Date.Date))
                                                      && (DbFunctions.TruncateTime(h.r.Vertrekdatum) > DbFunctions.TruncateTime(message.Date.Date)))
                                                    )
                                                    ||
                                                      ((DbFunctions.TruncateTime(h.rr.KostenVanaf) <= DbFunctions.TruncateTime(message.Date.Date))
                                                      && (DbFunctions.TruncateTime(h.rr.KostenTotEnMet) > DbFunctions.TruncateTime(message.Date.Date)))
                                                    )
                                                    && (
                                                        //Geef alle reserveringen terug als geen datum opgegeven is
                                                        message.AangepastVanaf == null
                                                        //Laatst gewijzigd
                                                        || (h.r.DatumtijdLaatstGewijzigd >= message.AangepastVanaf)
                                                    )
                                                    && (!cashAccountreservations.Contains(h.r.ID))     //Geen reserveringen die via de cash account lopen
                                               )
                                        .Select(h => h.r);

            //Only get the people that are checked in
            if (message.AlleenIngecheckt)
            {
                // Only rows whose Ingechecked equals true are kept; this is added to the same
                // deferred query before it runs.
                reserveringen = reserveringen.Where(r => r.Ingechecked == true);
            }

            //Retrieve reservationIDs to create optimized object to be more resource efficient
            var reservationIDs = reserveringen.OrderBy(r => r.Aankomstdatum).Select(r => r.ID).ToList();

            // The database query runs at the ToList above; the IDs, ordered by arrival date, are
            // passed with OnlyOptionalCosts and fixed flags, and the helper's result is returned
            // as is.
            return _reserveringPlaceholders.CreatePlaceholdersByIds(reservationIDs, message.OnlyOptionalCosts, true, true, false, false);
        }
    }

}
