/*
 * Returns placeholders for non-deleted reservations in status 11 whose booking date lies between
 * From and Until, ordered by invoice date. The ids are fetched first and then handed to the
 * placeholder helper with a fixed set of flags.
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
    public class GetEindafrekeningenRequestHandler : IHandle<GetEindafrekeningenRequest, List<ReserveringPlaceholder>>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ICreateReserveringPlaceholders _reserveringPlaceholders;

        public GetEindafrekeningenRequestHandler(IUnitOfWork unitOfWork, ICreateReserveringPlaceholders createReserveringPlaceholders)
        {
            _reserveringPlaceholders = createReserveringPlaceholders;
            _unitOfWork = unitOfWork;
        }

        public List<ReserveringPlaceholder> Handle(GetEindafrekeningenRequest message)
        {
            var statussen = new[] { 11 };
            // Datum is compared with its time included, so a midnight Until leaves out bookings
            // made later on that day. Only the ids are loaded.
            var reserveringen = _unitOfWork.Reservering.AsNoTracking().Where(r => statussen.Contains(r.Status) && r.IsDeleted == null && r.Datum >= message.From && r.Datum <= message.Until).OrderBy(r => r.Factuurdatum).Select(r => r.ID).ToList();
            return _reserveringPlaceholders.CreatePlaceholdersByIds(reserveringen, false, false, true, false, false);
        }
    }
}
