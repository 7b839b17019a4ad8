/*
 * Lists reservations in the requested reservation-number and arrival-date ranges that are not
 * deleted, not fully paid and whose down payment is overdue. Handle defines the range selection as
 * a deferred query and narrows it with the payment conditions. It then turns the resulting IDs
 * into placeholders and returns them sorted by arrival date.
 */
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;

namespace Garrofen.Business.Handlers.Reports
{
    public class GetReserveringenVerstrekenBetalingsTermijnRequestHandler : IHandle<GetReserveringenVerstrekenBetalingsTermijnRequest, List<ReserveringPlaceholder>>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ICreateReserveringPlaceholders _reserveringPlaceholders;

        public GetReserveringenVerstrekenBetalingsTermijnRequestHandler(IUnitOfWork unitOfWork,
            ICreateReserveringPlaceholders createReserveringPlaceholders)
        {
            _reserveringPlaceholders = createReserveringPlaceholders;
            _unitOfWork = unitOfWork;
        }

        public List<ReserveringPlaceholder> Handle(GetReserveringenVerstrekenBetalingsTermijnRequest message)
        {
            var idsInUserSelection = _unitOfWork.Reservering.FindAll()
               .Where(openstaandeReservering =>
                   openstaandeReservering.Reserveringnummer >= message.FromdId &&
                   openstaandeReservering.Reserveringnummer <= message.UntilId &&
                   DbFunctions.TruncateTime(openstaandeReservering.Aankomstdatum) >= message.From.Date &&
                   DbFunctions.TruncateTime(openstaandeReservering.Aankomstdatum) <= message.Until.Date)
               .Select(openstaandeReservering => openstaandeReservering.ID);

            // All three payment tests must hold. Paid must differ from the total, with a null
            // total counted as 0. Paid, with null counted as 0, must be below Aanbetalingbedrag.
            // Aanbetalingsdatum must lie before the current time. For example, a deposit of 150,
            // 100 paid and a deposit date already past gives 100 < 150, so the row is kept.
            var idsVerstrekenBetalingstermijnReserveringen = _unitOfWork.Reservering.AsNoTracking()
               .Where(r => r.IsDeleted == null &&
                            idsInUserSelection.Contains(r.ID) &&
                            (r.TotaalInclusiefBtw ?? 0) != r.Betaald &&
                            ((r.Betaald ?? 0) < r.Aanbetalingbedrag) &&
                            (r.Aanbetalingsdatum < DateTime.Now))
               .Select(r => r.ID);

            // ToList runs the combined query here, so the current-time comparison is made at this
            // point, not when the query variable was built.
            return _reserveringPlaceholders.CreatePlaceholdersByIds(
                idsVerstrekenBetalingstermijnReserveringen.ToList(),
                false,
                false, true,
                false, false)
                .OrderBy(rp => rp.Aankomstdatum).ToList();
        }
    }
}
