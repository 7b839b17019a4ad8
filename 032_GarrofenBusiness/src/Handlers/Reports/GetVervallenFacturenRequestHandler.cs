/*
 * Lists overdue invoices. The open invoices from Facturen.Open are narrowed to those whose due
 * date lies before the current moment and ordered by invoice date. Their IDs go to the placeholder
 * builder with the same flags as the open-invoices list.
 */
using System;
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
    /// The open invoices whose due date has passed, in the invoice number and date ranges asked for, by invoice date.
    /// </summary>
    public class GetVervallenFacturenRequestHandler : IHandle<GetVervallenFacturenRequest, List<ReserveringPlaceholder>>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ICreateReserveringPlaceholders _reserveringPlaceholders;

        public GetVervallenFacturenRequestHandler(IUnitOfWork unitOfWork, ICreateReserveringPlaceholders createReserveringPlaceholders)
        {
            _unitOfWork = unitOfWork;
            _reserveringPlaceholders = createReserveringPlaceholders;
        }

        public List<ReserveringPlaceholder> Handle(GetVervallenFacturenRequest message)
        {
            // Taken once, in local time, so every row is compared with the same moment.
            var now = DateTime.Now;
            // The due-date test is strict: an invoice due 1 March 00:00 is overdue at 1 March
            // 09:00, but one due exactly at now is not.
            var ids = Facturen.Open(_unitOfWork, message.FromdId, message.UntilId, message.From, message.Until)
                .Where(r => r.Vervaldatum < now)
                .OrderBy(r => r.Factuurdatum).Select(r => r.ID).ToList();
            return _reserveringPlaceholders.CreatePlaceholdersByIds(ids, false, false, true, false, false);
        }
    }
}
