/*
 * Creates or updates a payment for a reservation, recalculates the reservation's paid total and
 * returns the saved payment as a DTO. The payment method is read first, without tracking.
 * SingleAsync throws if no row or more than one row matches, so an unknown method stops the
 * handler before anything changes. The commit covers both the payment and the reservation total.
 */
using System;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;
using ServiceStack;
using ServiceStack.Logging;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers
{
	public class UpdatePaymentRequestHandler : IHandleAsync<UpdatePaymentRequest, Payment>
	{
		private readonly ILog _logger;
		private readonly IUnitOfWork _UnitOfWork;

		public UpdatePaymentRequestHandler(IUnitOfWork unitOfWork)
		{
			_UnitOfWork = unitOfWork;
			_logger = LogManager.GetLogger(GetType());
		}

		public async Task<Payment> Handle(UpdatePaymentRequest message)
		{
			_logger.Info("UpdatePaymentRequest", message);
			Betaalwijze paymentMethod = await _UnitOfWork.Betaalwijze.AsNoTracking().Where(x => x.ID == message.Payment.PaymentMethod).SingleAsync();
			Betaling payment;
			// A payment with no Id is treated as new; otherwise the stored record is loaded and
			// overwritten field by field.
			if (message.Payment.Id.HasValue == false)
				payment = new Betaling();
			else
				payment = _UnitOfWork.Betaling.FindById(message.Payment.Id.Value);

			payment.Bedrag = message.Payment.Amount;
			payment.Referentie = message.Payment.Description;
			payment.Via = paymentMethod.ID;
			payment.Datum = message.Payment.PayDate;
			payment.BetalingVanReservering = message.Payment.ReservationId;
			payment.DatumtijdLaatstGewijzigd = DateTime.UtcNow;
			_UnitOfWork.Betaling.Update(payment);

			// The reservation is loaded together with its payments. Betaald becomes the sum of
			// their amounts, so payments of 50 and 25 give 75. A missing reservation throws before
			// the commit.
			Reservering reservation = await _UnitOfWork.Reservering.IncludeOptimized(x => x.Betaling).Where(x => x.ID == message.Payment.ReservationId).SingleAsync();
			reservation.Betaald = reservation.Betaling.Select(x => x.Bedrag).Sum();
			await _UnitOfWork.CommitAsync();

			// The DTO is built after the commit from the entity and the already loaded method, so
			// the method name needs no second query.
			Payment dto = new Payment
			{
				Id = payment.ID,
				Amount = payment.Bedrag,
				Description = payment.Referentie,
				PaymentMethod = paymentMethod.ID,
				PaymentMethodName = paymentMethod.Naam,
				PaymentMethodReferenceRequired = paymentMethod.ReferenceRequired,
				PayDate = payment.Datum,
				ReservationId = payment.BetalingVanReservering
			};
			return dto;
		}
	}
}
