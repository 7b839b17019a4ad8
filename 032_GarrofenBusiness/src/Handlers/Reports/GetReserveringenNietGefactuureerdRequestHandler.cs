/*
 * Builds a report of reservations that have neither an invoice number nor a collective-invoice ID,
 * limited to a reservation-number range and an arrival-date range from the request. Handle runs
 * one no-tracking query for the matching IDs in arrival order and passes that list to the
 * placeholder helper, which produces the returned rows.
 */
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Messaging.Interfaces;
using Garrofen.Data.Interfaces;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;

namespace Garrofen.Business.Handlers.Reports
{
    public class GetReserveringenNietGefactuureerdRequestHandler : IHandle<GetReserveringenNietGefactuureerdRequest, List<ReserveringPlaceholder>>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ICreateReserveringPlaceholders _reserveringPlaceholders;

        public GetReserveringenNietGefactuureerdRequestHandler(IUnitOfWork unitOfWork,
            ICreateReserveringPlaceholders createReserveringPlaceholders)
        {
            _reserveringPlaceholders = createReserveringPlaceholders;
            _unitOfWork = unitOfWork;
        }

        public List<ReserveringPlaceholder> Handle(GetReserveringenNietGefactuureerdRequest message)
        {

            // Both ranges are inclusive. Dates are compared by day only, so an arrival at 18:00 on
            // the Until day still matches. The IDs are sorted by full arrival date and time.
            var idsInUserSelection = _unitOfWork.Reservering.AsNoTracking()
                .Where(
                    reservering =>
                        reservering.IsDeleted == null && 
                        reservering.Factuurnummer == null && 
                        reservering.VerzamelFactuurID == null &&
                        reservering.Reserveringnummer >= message.FromdId &&
                        reservering.Reserveringnummer <= message.UntilId && 
                        DbFunctions.TruncateTime(reservering.Aankomstdatum) >= message.From.Date &&
                        DbFunctions.TruncateTime(reservering.Aankomstdatum) <= message.Until.Date
                    )
                .OrderBy(reservering => reservering.Aankomstdatum).Select(r => r.ID).ToList();

            // The rows come back in whatever order the helper builds from the ordered ID list.
            // Unlike the other handlers here, no sort follows.
            return _reserveringPlaceholders.CreatePlaceholdersByIds(idsInUserSelection, false,
                false, true, false, false);
        }
    }
}
