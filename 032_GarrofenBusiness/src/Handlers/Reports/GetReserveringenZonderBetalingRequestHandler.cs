using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;


namespace Garrofen.Business.Handlers.Reports
{
    /// <summary>
    /// Handles GetReserveringenZonderBetalingRequest and answers with a list of
    /// ReserveringPlaceholder items; both dependencies come through the constructor. The
    /// reservations are the open ones of the user's selection (as GetReserveringenOpenstaand)
    /// on which nothing has been paid yet.
    /// </summary>
    public class GetReserveringenZonderBetalingRequestHandler :
		IHandle<GetReserveringenZonderBetalingRequest, List<ReserveringPlaceholder>>
    {
		private readonly IUnitOfWork _unitOfWork;
		/// <summary>
		/// Builds the placeholder entries that make up the response list.
		/// </summary>
		private readonly ICreateReserveringPlaceholders _reserveringPlaceholders;

		public GetReserveringenZonderBetalingRequestHandler(
			IUnitOfWork unitOfWork,
			ICreateReserveringPlaceholders createReserveringPlaceholders)
		{
			_reserveringPlaceholders = createReserveringPlaceholders;
			_unitOfWork = unitOfWork;
		}

		public List<ReserveringPlaceholder> Handle(GetReserveringenZonderBetalingRequest message)
		{
			var idsInUserSelection = _unitOfWork.Reservering.FindAll()
				.Where(r => r.Reserveringnummer >= message.FromdId && r.Reserveringnummer <= message.UntilId &&
					DbFunctions.TruncateTime(r.Aankomstdatum) >= message.From.Date &&
					DbFunctions.TruncateTime(r.Aankomstdatum) <= message.Until.Date)
				.Select(r => r.ID);

			var ids = _unitOfWork.Reservering.AsNoTracking()
				.Where(r => r.IsDeleted == null && idsInUserSelection.Contains(r.ID) &&
					(r.TotaalInclusiefBtw ?? 0) != 0 && (r.Betaald ?? 0) == 0)
				.Select(r => r.ID).ToList();

			return _reserveringPlaceholders.CreatePlaceholdersByIds(ids).OrderBy(rp => rp.Aankomstdatum).ToList();
		}
    }
}
