/*
 * Edits an existing payment whose Journaalpost equals the request's ExternalId, setting its date,
 * method, amount and description. The owning reservation ID is looked up first. That reservation
 * is then loaded into the controller, the payment is located in its Betaling list, and the edit is
 * made by list index and saved.
 */
using System;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using ServiceStack.Logging;
using System.Data.Entity;

namespace Garrofen.Business.Handlers
{
    public class ChangePaymentHandler : IHandleAsync<ChangePaymentRequest, bool>
    {
        private readonly ILog _log;
        private readonly IReserveringBeheerController _reservationController;
        private readonly IUnitOfWork _unitOfWork;

        public ChangePaymentHandler(IReserveringBeheerController reservationController, IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
            _reservationController = reservationController;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task<bool> Handle(ChangePaymentRequest message)
        {
            _log.Info("ChangePaymentHandler", message);

            // SingleOrDefaultAsync throws if several payments share the ExternalId. If none match,
            // it yields the default ID.
            var reservationId = await _unitOfWork.Betaling.FindWhere(b => b.Journaalpost == message.ExternalId).Select(r => r.BetalingVanReservering).SingleOrDefaultAsync();
            _reservationController.Read(reservationId);

            var payment = _reservationController.Reservering.Betaling.Where(b => b.Journaalpost == message.ExternalId).SingleOrDefault();

            // The payment's position in the loaded list identifies which entry to change. Its
            // existing Journaalpost is passed back unchanged, so the external reference stays the
            // same.
            _reservationController.WijzigBetaling(_reservationController.Reservering.Betaling.IndexOf(payment), message.PayDate, message.PaymentMethod, payment.Journaalpost, message.Amount, message.Description);
            _reservationController.Update(UpdateCheckAction.None, false, true);

            return true;
        }
    }
}
