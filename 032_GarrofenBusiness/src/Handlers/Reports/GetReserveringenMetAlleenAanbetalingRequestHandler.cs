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
	public class GetReserveringenMetAlleenAanbetalingRequestHandler : IHandle<GetReserveringenMetAlleenAanbetalingRequest, List<ReserveringPlaceholder>>
	{
		private readonly IUnitOfWork _unitOfWork;
		private readonly ICreateReserveringPlaceholders _reserveringPlaceholders;

		public GetReserveringenMetAlleenAanbetalingRequestHandler(IUnitOfWork unitOfWork, ICreateReserveringPlaceholders createReserveringPlaceholders)
		{
			this._reserveringPlaceholders = createReserveringPlaceholders;
			this._unitOfWork = unitOfWork;
		}

		public List<ReserveringPlaceholder> Handle(GetReserveringenMetAlleenAanbetalingRequest message)
		{
			// TruncateTime drops the time of day, so an arrival on the Until date still counts.
			var reserveringIdsMetAanbetaling = this._unitOfWork.ReserveringenMetAlleenAanbetaling.FindAll().Where(r => r.Reserveringnummer >= message.FromdId && r.Reserveringnummer <= message.UntilId && DbFunctions.TruncateTime(r.Aankomstdatum) >= message.From && DbFunctions.TruncateTime(r.Aankomstdatum) <= message.Until).Select(r => r.ID);
			// Only bookings in that set (a deposit paid, the rest still open, number and arrival in the
			// ranges asked for). The id query is not materialized, so Contains becomes an IN subquery in
			// one SQL statement.
			var reserveringIds = this._unitOfWork.Reservering.FindAll().Where(r => r.IsDeleted == null && reserveringIdsMetAanbetaling.Contains(r.ID) && r.TotaalInclusiefBtw != r.Betaald).OrderBy(r => r.Aankomstdatum).Select(r => r.ID).ToList();
			// Ids stay in arrival-date order.
			return this._reserveringPlaceholders.CreatePlaceholdersByIds(reserveringIds).ToList();
		}
	}
}
