/*
 * Builds the arriving-guests report. The shared stay query narrows the bookings, the arrival
 * window is applied in the database and only IDs are loaded. The placeholder builder then turns
 * those IDs into report rows, which are sorted here.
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
    /// The guests arriving from From up to and including the day Until, in that order.
    /// </summary>
    public class GetAankomendeKlantenRequestHandler : IHandle<GetAankomendeKlantenRequest, List<ReserveringPlaceholder>>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ICreateReserveringPlaceholders _reserveringPlaceholders;

        public GetAankomendeKlantenRequestHandler(IUnitOfWork unitOfWork, ICreateReserveringPlaceholders createReserveringPlaceholders)
        {
            _unitOfWork = unitOfWork;
            _reserveringPlaceholders = createReserveringPlaceholders;
        }

        public List<ReserveringPlaceholder> Handle(GetAankomendeKlantenRequest message)
        {
            // From is compared with the full timestamp but Until only by day: with Until 5 March
            // 08:00, an arrival at 5 March 20:00 still counts.
            var ids = ReserveringLijst.Stays(_unitOfWork, message.InclusiefReserveringen, message.AangepastVanaf)
                .Where(r => r.Aankomstdatum >= message.From && DbFunctions.TruncateTime(r.Aankomstdatum) <= message.Until.Date)
                .Select(r => r.ID).ToList();
            // Sorted after building, so the rows come out by arrival whatever order the IDs were
            // in.
            return _reserveringPlaceholders.CreatePlaceholdersByIds(ids, message.OnlyOptionalCosts).OrderBy(p => p.Aankomstdatum).ToList();
        }
    }
}
