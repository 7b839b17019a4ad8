using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;


namespace Garrofen.Business.Handlers.Reports
{
    /// <summary>
    /// Handles GetReserveringenZonderBetalingRequest and answers with a list of
    /// ReserveringPlaceholder items; both dependencies come through the constructor.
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
    }
}
