/*
 * Records a payment against a reservation. It first works out which reservation is meant from
 * whichever identifier the request carries, then picks a payment method, then either books an
 * online-payment confirmation or adds an ordinary payment line. The reservation controller keeps
 * state between calls: Read loads a reservation into its Reservering property, AddBetaling and
 * WijzigBetaling act on that loaded reservation, and Update persists it, so these calls must run
 * in that order. Every path that does not throw returns true.
 */
using Garrofen.Business.Handlers;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using ServiceStack.Logging;
using System;
using System.Linq;

namespace Garrofen.Business.Handlers
{
	public class AddPaymentHandler : IHandle<AddPaymentRequest, bool>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;
		private readonly ISettingsController _settings;
		private readonly IReserveringBeheerController _reservationController;

		public AddPaymentHandler(IUnitOfWork unitOfWork, ISettingsController settings, IReserveringBeheerController reservationController)
		{
			_reservationController = reservationController;
			_settings = settings;
			_UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public bool Handle(AddPaymentRequest message)
        {
            _log.Info(nameof(AddPaymentHandler), message);

            var s= _settings.GetSettings();
            // This rejects the combination of an online transaction id, a setting that keeps
            // online payments out of the books, and an explicit payment method id above zero.
            if (!string.IsNullOrWhiteSpace(message.TargetPayTransactionId) && !s.OnlineBetalenDirectInBoekhouding && message.PaymentMethodId > 0)
				throw new Exception("Geen betaalwijze meegeven indien online betalingen niet direct in de boekhouding verwerkt moeten worden!");

			// Identifiers are tried in a fixed priority order. SingleOrDefault yields 0 when no
			// live reservation matches and throws when more than one matches, so 0 here means not
			// found.
			int reservation;

			if (message.ReservationId != null)
				reservation = message.ReservationId.Value;
			else if (message.InvoiceNumber != null)
				reservation = _UnitOfWork.Reservering.FindWhere(r => r.Factuurnummer == message.InvoiceNumber && r.IsDeleted == null).Select(r => r.ID).SingleOrDefault();
			else if (message.ReservationNumber != null)
				reservation = _UnitOfWork.Reservering.FindWhere(r => r.Reserveringnummer == message.ReservationNumber && r.IsDeleted == null).Select(r => r.ID).SingleOrDefault();
			else if (!string.IsNullOrWhiteSpace(message.ExternalReservationNumber))
			{
				reservation = _UnitOfWork.Reservering
					.FindWhere(r => r.ExternReserveringnummer == message.ExternalReservationNumber && r.IsDeleted == null).Select(r => r.ID).SingleOrDefault();
				// If no external number matches, the external value is read as an internal
				// reservation number. For example, "1234" parses to 1234 and is matched against
				// Reserveringnummer, while "AB-12" fails TryParse and leaves the result at 0.
				if (reservation == 0)
				{
					int resnr;
					if (int.TryParse(message.ExternalReservationNumber, out resnr))
						reservation = _UnitOfWork.Reservering.FindWhere(r => r.Reserveringnummer == resnr && r.IsDeleted == null).Select(r => r.ID)
							.SingleOrDefault();
				}
			}
			else
			{
				// With no other identifier, the online transaction id is matched first on the
				// reservation itself and then on the separate payment-status rows written when a
				// payment was started.
				reservation = _UnitOfWork.Reservering
					.FindWhere(r => r.OnlineBetalenID == message.TargetPayTransactionId &&  r.IsDeleted == null).Select(r => r.ID).SingleOrDefault();
				if (reservation == 0)
					reservation = _UnitOfWork.ReserveringPaymentStatus.FindWhere(p => p.PaymentId == message.TargetPayTransactionId)
						.Select(r => r.ReservationId).SingleOrDefault();
			}

			_reservationController.DisableNotify = true; // Notify niet als de status wijzigt.
			// The status returned by Read is copied back onto the loaded reservation as its
			// integer Status.
			var res_status = _reservationController.Read(reservation);
			_reservationController.Reservering.Status = (int) res_status;

			Betaalwijze betaalwijze;
			// A PaymentMethodId of 0 means the description decides. A method whose name occurs
			// inside the description wins first, then a method whose name contains the whole
			// description, and otherwise the method with id 0.
			if (message.PaymentMethodId == 0)
			{
				// Zoek betaalwijze op omschrijving, eerst normaal (case sensitive) dan reversed
				betaalwijze = _UnitOfWork.Betaalwijze.FindWhere(b => message.Description.Contains(b.Naam)).FirstOrDefault();
				if (betaalwijze == null)
					betaalwijze = _UnitOfWork.Betaalwijze.FindWhere(b => b.Naam.Contains(message.Description)).FirstOrDefault();
				// if betaalwijze still not found, use default
				if (betaalwijze == null)
					betaalwijze = _UnitOfWork.Betaalwijze.FindById(0);
			}
			else
				betaalwijze = _UnitOfWork.Betaalwijze.FindById(message.PaymentMethodId);

			// A missing ExternalId and an ExternalId of 0 both become null, while 15 stays 15.
			var externalId = (message.ExternalId.GetValueOrDefault() != 0) ? message.ExternalId : null;
			var returnId = -1;

            if (!string.IsNullOrWhiteSpace(message.TargetPayTransactionId))
            {

	            // The amount is recorded only while OnlineBetalenBedrag is null or 0. A repeated
	            // notification for an already-paid reservation therefore changes nothing but is
	            // still saved and reported as success.
	            if (_reservationController.Reservering.OnlineBetalenBedrag.GetValueOrDefault() == 0)
	            {
		            _reservationController.Reservering.OnlineBetalenBedrag = message.Amount;
		            _reservationController.Reservering.Status = 7; // OnlineBetaald
		            if (s.OnlineBetalenDirectInBoekhouding)
		            {
			            returnId = _reservationController.AddBetaling();
			            _reservationController.WijzigBetaling(returnId, message.PayDate , betaalwijze, externalId, message.Amount, message.Description);
		            }
	            }

				_reservationController.Update(UpdateCheckAction.None, false, true);
				return true;
			}
			else
			{
				// With CheckExisting set, an existing payment whose Referentie equals the
				// description ends the call early with true, without adding a line or calling
				// Update.
				if (message.CheckExisting ?? false)
				{
					foreach (Betaling existingPaymentDescription in _reservationController.Reservering.Betaling)
					{
						if (existingPaymentDescription.Referentie == message.Description)
							return true;
					}
				}
				// AddBetaling creates an empty payment and returns its id, and WijzigBetaling then
				// fills in date, method, external id, amount and description.
				returnId = _reservationController.AddBetaling();
				_reservationController.WijzigBetaling( returnId, message.PayDate , betaalwijze, externalId, message.Amount, message.Description);
			}
			_reservationController.Update(UpdateCheckAction.None, false, true);
            return true;
        }
    }
}
