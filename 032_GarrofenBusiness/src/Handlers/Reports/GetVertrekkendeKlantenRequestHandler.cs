/*
 * Builds the departing-guests report. The shared stay query narrows the bookings to not-deleted
 * ones with stay statuses and the departure window is applied in the database. Only IDs are loaded
 * before the placeholder builder makes the rows.
 */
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
    /// The guests departing from From up to and including the day Until, in that order.
    /// </summary>
    public class GetVertrekkendeKlantenRequestHandler : IHandle<GetVertrekkendeKlantenRequest, List<ReserveringPlaceholder>>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ICreateReserveringPlaceholders _reserveringPlaceholders;

        public GetVertrekkendeKlantenRequestHandler(IUnitOfWork unitOfWork, ICreateReserveringPlaceholders createReserveringPlaceholders)
        {
            _unitOfWork = unitOfWork;
            _reserveringPlaceholders = createReserveringPlaceholders;
        }

        public List<ReserveringPlaceholder> Handle(GetVertrekkendeKlantenRequest message)
        {
            // From is compared with the full timestamp, Until only by day: with From 5 March
            // 12:00, a departure at 5 March 10:00 is left out, while one at 23:00 on the Until day
            // is kept.
            var ids = ReserveringLijst.Stays(_unitOfWork, message.InclusiefReserveringen, message.AangepastVanaf)
                .Where(r => r.Vertrekdatum >= message.From && DbFunctions.TruncateTime(r.Vertrekdatum) <= message.Until.Date)
                .Select(r => r.ID).ToList();
            return _reserveringPlaceholders.CreatePlaceholdersByIds(ids, message.OnlyOptionalCosts).OrderBy(p => p.Vertrekdatum).ToList();
        }
    }
}
