using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;

namespace Garrofen.Business.Handlers.Reports
{
    /// <summary>
    /// Handles GetTakenLijstReportRequest and answers with a list of TaakLijstItem entries.
    /// </summary>
    public class GetTakenLijstReportRequestHandler :
		IHandle<GetTakenLijstReportRequest, List<TaakLijstItem>>
	{
		/// <summary>
		/// Sole dependency, supplied through the constructor.
		/// </summary>
		private readonly IUnitOfWork _unitOfWork;

		public GetTakenLijstReportRequestHandler(IUnitOfWork unitOfWork)
		{
			_unitOfWork = unitOfWork;
		}
	}
}
