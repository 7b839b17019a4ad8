/*
 * Returns placeholders for invoiced and cancelled reservations. It selects the IDs of non-deleted
 * reservations whose status is in a fixed set and whose invoice number and invoice date both fall
 * within the requested inclusive ranges. It orders them by invoice date and hands them to the
 * placeholder factory.
 */
using System.Collections.Generic;
using Garrofen.Messaging.Interfaces;
using System.Linq;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Helpers;

namespace Garrofen.Business.Handlers.Reports
{
    public class GetAlleFacturenEnAnnuleringenRequestHandler : IHandle<GetAlleFacturenEnAnnuleringenRequest, List<ReserveringPlaceholder>>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ICreateReserveringPlaceholders _reserveringPlaceholders; /* 2 8 3 12 11 10 15 13*/

        public GetAlleFacturenEnAnnuleringenRequestHandler(IUnitOfWork unitOfWork, ICreateReserveringPlaceholders createReserveringPlaceholders)
        {
            _reserveringPlaceholders = createReserveringPlaceholders;
            _unitOfWork = unitOfWork;
        }
        public List<ReserveringPlaceholder> Handle(GetAlleFacturenEnAnnuleringenRequest message)
        {
            var statussen = new[] { 2, 8, 13, 3, 12, 11, 10, 15 };

            // Both ranges must hold, so a reservation with an invoice number in range but an
            // invoice date outside it is left out.
            var ids = _unitOfWork.Reservering.AsNoTracking().Where(r => statussen.Contains(r.Status) & r.IsDeleted == null 
            & (r.Factuurnummer >= message.FromdId & r.Factuurnummer <= message.UntilId) && (r.Factuurdatum >= message.From && r.Factuurdatum <= message.Until))
            .OrderBy(r => r.Factuurdatum).Select(r => r.ID).ToList();

            // The IDs are passed on in invoice-date order.
            return _reserveringPlaceholders.CreatePlaceholdersByIds(ids,false,false,true,false,false);
        }
    }
}
