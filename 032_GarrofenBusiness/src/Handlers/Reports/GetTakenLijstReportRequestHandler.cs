using System.Linq;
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

		/// <summary>
		/// The tasks carried out from From up to and including the day Until, of the list (the
		/// target value the report offers to pick) when one is named, in order of execution. A
		/// task for a reservation has that reservation's number as its target object.
		/// </summary>
		public List<TaakLijstItem> Handle(GetTakenLijstReportRequest message)
		{
			var until = message.Until.Date.AddDays(1);
			var taken = _unitOfWork.Taak.AsNoTracking().Where(t => t.Uitgevoerd && t.UitvoerDatum >= message.From && t.UitvoerDatum < until);
			if (!string.IsNullOrEmpty(message.Lijstnaam))
			{
				taken = taken.Where(t => t.TaakDoelWaarde == message.Lijstnaam);
			}
			var list = taken.OrderBy(t => t.UitvoerDatum)
				.Select(t => new { t.ID, t.TaakDefinitie.Naam, t.TaakDoelWaarde, t.UitvoerDatum, t.Resultaat, t.ReservationId })
				.ToList();
			var ids = list.Where(t => t.ReservationId.HasValue).Select(t => t.ReservationId.Value).Distinct().ToList();
			var nummers = _unitOfWork.Reservering.AsNoTracking().Where(r => ids.Contains(r.ID)).ToDictionary(r => r.ID, r => r.Reserveringnummer);
			return list.Select(t => new TaakLijstItem
				{
					TaakID = t.ID, TaakDefinitieNaam = t.Naam, Doel = t.TaakDoelWaarde, Uitvoerdatum = t.UitvoerDatum.Value, Resultaat = t.Resultaat,
					DoelObject = t.ReservationId.HasValue && nummers.ContainsKey(t.ReservationId.Value) ? nummers[t.ReservationId.Value]?.ToString() : null
				})
				.ToList();
		}
	}
}
