/*
 * Builds the all-bookings report by stacking filters on one query: deletion, then the arrival,
 * departure and booking-date windows, then the change date. Only the IDs are loaded and handed to
 * the placeholder builder.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Handlers.Reports
{
    /// <summary>
    /// All bookings arriving, departing and booked in the ranges asked for, whole days (a range without its
    /// upper bound is open), deleted ones too when asked, by arrival.
    /// </summary>
    public class GetAlleReserveringenRequestHandler : IHandle<GetAlleReserveringenRequest, List<ReserveringPlaceholder>>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ICreateReserveringPlaceholders _reserveringPlaceholders;

        public GetAlleReserveringenRequestHandler(IUnitOfWork unitOfWork, ICreateReserveringPlaceholders createReserveringPlaceholders)
        {
            _unitOfWork = unitOfWork;
            _reserveringPlaceholders = createReserveringPlaceholders;
        }

        public List<ReserveringPlaceholder> Handle(GetAlleReserveringenRequest message)
        {
            // With WithDeleted set the condition holds for every row, so deleted bookings stay in.
            var reserveringen = _unitOfWork.Reservering.AsNoTracking().Where(r => message.WithDeleted || r.IsDeleted == null);
            // DateTime.MinValue, the value of an unset Until, switches the upper bound off. The
            // lower bound From always applies, but an unset From is MinValue and so excludes
            // nothing.
            reserveringen = reserveringen.Where(r => r.Aankomstdatum >= message.From && (message.Until == DateTime.MinValue || DbFunctions.TruncateTime(r.Aankomstdatum) <= message.Until.Date));
            reserveringen = reserveringen.Where(r => r.Vertrekdatum >= message.DepartureFrom && (message.DepartureUntil == DateTime.MinValue || DbFunctions.TruncateTime(r.Vertrekdatum) <= message.DepartureUntil.Date));
            // Both booking bounds can be switched off with MinValue; BookUntil 10 March keeps
            // bookings made up to 10 March 23:59.
            reserveringen = reserveringen.Where(r => (message.BookFrom == DateTime.MinValue || r.Datum >= message.BookFrom) && (message.BookUntil == DateTime.MinValue || DbFunctions.TruncateTime(r.Datum) <= message.BookUntil.Date));
            // ChangedSince adds nothing when AangepastVanaf is null.
            var ids = reserveringen.ChangedSince(message.AangepastVanaf).Select(r => r.ID).ToList();
            return _reserveringPlaceholders.CreatePlaceholdersByIds(ids, message.OnlyOptionalCosts).OrderBy(p => p.Aankomstdatum).ToList();
        }
    }
}
