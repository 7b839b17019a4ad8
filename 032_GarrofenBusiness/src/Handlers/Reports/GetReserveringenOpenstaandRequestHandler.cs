/*
 * Lists reservations whose amount paid differs from their VAT-inclusive total, within the
 * requested reservation-number and arrival-date ranges. Handle first defines the range selection
 * as a deferred query. It then filters non-deleted rows against that selection and materializes
 * the IDs. Finally it builds placeholders from them and sorts those by arrival date.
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
    public class GetReserveringenOpenstaandRequestHandler : IHandle<GetReserveringenOpenstaandRequest, List<ReserveringPlaceholder>>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ICreateReserveringPlaceholders _reserveringPlaceholders;

        public GetReserveringenOpenstaandRequestHandler(IUnitOfWork unitOfWork,
            ICreateReserveringPlaceholders createReserveringPlaceholders)
        {
            _reserveringPlaceholders = createReserveringPlaceholders;
            _unitOfWork = unitOfWork;
        }

        public List<ReserveringPlaceholder> Handle(GetReserveringenOpenstaandRequest message)
        {
            // There is no ToList here, so this selection stays a query that the next statement
            // uses through Contains. It does not test IsDeleted; the second query does that.
            var idsInUserSelection = _unitOfWork.Reservering.FindAll()
               .Where(openstaandeReservering =>
                   openstaandeReservering.Reserveringnummer >= message.FromdId &&
                   openstaandeReservering.Reserveringnummer <= message.UntilId &&
                   DbFunctions.TruncateTime(openstaandeReservering.Aankomstdatum) >= message.From.Date &&
                   DbFunctions.TruncateTime(openstaandeReservering.Aankomstdatum) <= message.Until.Date)
               .Select(openstaandeReservering => openstaandeReservering.ID);

            // A null total counts as 0. A total of 500 with 200 paid is kept, while a null total
            // with 0 paid gives 0 != 0 and is dropped.
            var idsOpenstaandeReserveringen = _unitOfWork.Reservering.AsNoTracking()
               .Where(r => r.IsDeleted == null && idsInUserSelection.Contains(r.ID) && ((r.TotaalInclusiefBtw ?? 0) != r.Betaald))
               .Select(r => r.ID).ToList();

            // The ID query is unordered, so sorting is done on the finished placeholders.
            return _reserveringPlaceholders.CreatePlaceholdersByIds(idsOpenstaandeReserveringen, false,
               true, true, false, false).OrderBy(rp => rp.Aankomstdatum).ToList();
        }
    }
}
