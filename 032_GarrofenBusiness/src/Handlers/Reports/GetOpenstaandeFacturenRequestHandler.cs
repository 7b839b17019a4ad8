/*
 * Lists open invoices. Facturen.Open supplies the not-deleted, not fully paid invoices in the
 * number and date ranges, they are sorted by invoice date in the query, and only their IDs go to
 * the placeholder builder.
 */
using System.Collections.Generic;
using System.Linq;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Handlers.Reports
{
    /// <summary>
    /// The invoices on which not all has been paid, in the invoice number and date ranges asked for, by invoice date.
    /// </summary>
    public class GetOpenstaandeFacturenRequestHandler : IHandle<GetOpenstaandeFacturenRequest, List<ReserveringPlaceholder>>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ICreateReserveringPlaceholders _reserveringPlaceholders;

        public GetOpenstaandeFacturenRequestHandler(IUnitOfWork unitOfWork, ICreateReserveringPlaceholders createReserveringPlaceholders)
        {
            _unitOfWork = unitOfWork;
            _reserveringPlaceholders = createReserveringPlaceholders;
        }

        public List<ReserveringPlaceholder> Handle(GetOpenstaandeFacturenRequest message)
        {
            // Both number bounds and both date bounds are inclusive.
            var ids = Facturen.Open(_unitOfWork, message.FromdId, message.UntilId, message.From, message.Until)
                .OrderBy(r => r.Factuurdatum).Select(r => r.ID).ToList();
            // Unlike the guest lists, the rows are not sorted again here; the fixed flags are the
            // same ones the overdue-invoices handler passes.
            return _reserveringPlaceholders.CreatePlaceholdersByIds(ids, false, false, true, false, false);
        }
    }
}
