/*
 * Lists reservations in the requested reservation-number and arrival-date ranges that are not
 * deleted, not fully paid and whose Betaaldatum has passed. It follows the same steps as the
 * down-payment report. A deferred range selection feeds a payment filter through Contains, and the
 * result becomes placeholders sorted by arrival date.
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
    public class GetReserveringenVerstrekenRestBetalingsTermijnRequestHandler : IHandle<GetReserveringenVerstrekenRestBetalingsTermijnRequest, List<ReserveringPlaceholder>>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ICreateReserveringPlaceholders _reserveringPlaceholders;

        public GetReserveringenVerstrekenRestBetalingsTermijnRequestHandler(IUnitOfWork unitOfWork,
            ICreateReserveringPlaceholders createReserveringPlaceholders)
        {
            _reserveringPlaceholders = createReserveringPlaceholders;
            _unitOfWork = unitOfWork;
        }

        public List<ReserveringPlaceholder> Handle(GetReserveringenVerstrekenRestBetalingsTermijnRequest message)
        {
            var idsInUserSelection = _unitOfWork.Reservering.FindAll()
               .Where(openstaandeReservering =>
                   openstaandeReservering.Reserveringnummer >= message.FromdId &&
                   openstaandeReservering.Reserveringnummer <= message.UntilId &&
                   DbFunctions.TruncateTime(openstaandeReservering.Aankomstdatum) >= message.From.Date &&
                   DbFunctions.TruncateTime(openstaandeReservering.Aankomstdatum) <= message.Until.Date)
               .Select(openstaandeReservering => openstaandeReservering.ID);

            // Unlike the down-payment report, there is no test on Aanbetalingbedrag, so any unpaid
            // difference qualifies once Betaaldatum is before the current time. For example, a
            // total of 800 with 300 paid and a past Betaaldatum keeps the row, while 800 paid
            // drops it.
            var idsVerstrekenRestBetalingstermijnReserveringen = _unitOfWork.Reservering.AsNoTracking()
               .Where(r => r.IsDeleted == null &&
                            idsInUserSelection.Contains(r.ID) &&
                            (r.TotaalInclusiefBtw ?? 0) != r.Betaald &&
                            (r.Betaaldatum < DateTime.Now))
               .Select(r => r.ID);

            // Sorting happens after placeholder creation because the ID query itself is unordered.
            return _reserveringPlaceholders.CreatePlaceholdersByIds(
                idsVerstrekenRestBetalingstermijnReserveringen.ToList(),
                false,
                false, true,
                false, false)
                .OrderBy(rp => rp.Aankomstdatum).ToList();
        }
    }
}
