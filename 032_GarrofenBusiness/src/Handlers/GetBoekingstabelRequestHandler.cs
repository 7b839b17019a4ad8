/*
 * Returns the booking table rows of one accommodation for a stay. It includes rows dated from
 * arrival through the day after departure and skips deleted, disabled and arrangement-bound rows.
 * When the online setting OnlyUseMinstayForArrivalDay is off, each row before departure must also
 * allow the stay length under its minimum and maximum nights.
 */
using System.Collections.Generic;
using System.Linq;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
	public class GetBoekingstabelRequestHandler : IHandle<GetBoekingstabelRequest, List<Boekingstabel>>
	{
		private readonly ILog _logger;
		private readonly IUnitOfWork _unitOfWork;
		private readonly ISettingsController _settingsController;

		public GetBoekingstabelRequestHandler(IUnitOfWork unitOfWork, ISettingsController settings)
		{
			_unitOfWork = unitOfWork;
			_settingsController = settings;
			_logger = LogManager.GetLogger(GetType());
		}

		public List<Boekingstabel> Handle(GetBoekingstabelRequest message)
		{
			_logger.Info("GetBoekingstabelRequestHandler", message);
			var minstayForArrival = _settingsController.GetSettingsOnline().OnlyUseMinstayForArrivalDay;
			// A fractional day count; arrival on the 1st and departure on the 4th at the same hour
			// gives 3.
			var aantalNachten = (message.Vertrek - message.Aankomst).TotalDays;
			var totenMet = message.Vertrek.AddDays(1);
			var d = _unitOfWork.Boekingstabel.AsNoTracking().Where(b =>
					b.IsDeleted == null && b.Uitgeschakeld == false && b.ArrangementID == null && b.Datum >= message.Aankomst && b.Datum <= totenMet &&
					(minstayForArrival || ((b.Datum < message.Vertrek && b.MinimumAantalNachten <= aantalNachten) || b.Datum >= message.Vertrek)) &&
					(minstayForArrival || b.MaxStay == null || b.MaxStay == 0 || (b.Datum < message.Vertrek && b.MaxStay >= aantalNachten || b.Datum >= message.Vertrek)) &&
					b.AccommodatieID == message.Id);
			return d.ToList();
		}
	}
}
