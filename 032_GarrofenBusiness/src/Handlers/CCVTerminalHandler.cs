/*
 * Handles CCV payment-terminal callbacks for reservations, both provider webhooks and the
 * customer's return URL. Handle sends webhooks to HandleWebhook, which asks CCV for the current
 * payment state and writes it into the reservation's payment-status row with its terminal details
 * and receipts. When the payment is final and the settings call for direct bookkeeping, it also
 * books a payment line on the reservation. HandleReturnUrl finds the status row by reservation
 * guid and redirect id. It only calls HandleWebhook again while that row is still pending, and
 * otherwise answers from the stored row.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using ServiceStack;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class CCVTerminalHandler :
        IHandleAsync<CCVTerminalRequest, PaymentResultCCVTerminal>
    {
        /// <summary>
        /// Stateful reservation controller: Read loads a reservation into it, and later
        /// AddBetaling, WijzigBetaling and Update act on that loaded reservation.
        /// </summary>
        private readonly IReserveringBeheerController _controller;
        private readonly ICreatePaymentProvider _paymentCreator;
        private readonly IUnitOfWork _unitOfWork;
        private readonly ILog _log;
        private readonly IAuditHelper _auditHelper;

        public CCVTerminalHandler(
            IUnitOfWork unitOfWork,
            IReserveringBeheerController controller,
            ICreatePaymentProvider paymentCreator,
            IAuditHelper auditHelper)
        {
            _auditHelper = auditHelper;
            _controller = controller;
            _paymentCreator = paymentCreator;
            _unitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task<PaymentResultCCVTerminal> Handle(CCVTerminalRequest message)
        {
            // Webhook requests query the provider for the payment state; return-URL requests first
            // look at the stored state.
            if (message.IsWebhook)
            {
                return await HandleWebhook(message);

            }
            return await HandleReturnUrl(message);
        }

        public async Task<PaymentResultCCVTerminal> HandleWebhook(CCVTerminalRequest message) {
            // The repeatable-read transaction and the lock on the Betaling table make concurrent
            // webhook and return-URL calls for the same payment take turns, so the duplicate
            // checks below see each other's inserts.
            using (var scope = _unitOfWork.BeginTransaction(System.Data.IsolationLevel.RepeatableRead)) {
                _unitOfWork.LockTable(_unitOfWork.Betaling);
                var settings = _unitOfWork.Instelling.AsNoTracking().FirstOrDefault();
                var provider = (Controllers.CcvPaymentProvider)_paymentCreator.Create(PaymentProvider.Ccv);
                var auth = provider.GetApiKey(settings);
                // message.Id is the CCV payment reference; the provider call needs the API key
                // taken from the first settings row.
                var info = await provider.GetTerminalPaymentInfo(auth, message.Id);

                PaymentResultCCVTerminal result = info;
                this._log.Info($"Payment info for {message.Id}", result);

                // Loads the existing status row for this payment together with its terminal
                // details, so the update branch can edit them in place.
                var payment = _unitOfWork.ReserveringPaymentStatus.IncludeOptimized(p => p.ReserveringPaymentStatusTerminal)
                    .Where(p => p.PaymentId == message.Id)
                    .FirstOrDefault();

                var reservationId = payment?.ReservationId;

                // A reservation matches if its OnlineBetalenIDs text contains the id, its single
                // OnlineBetalenID equals it, or it is the reservation already linked through the
                // status row.
                var huidigeres = _unitOfWork.Reservering.FindWhere(r => r.OnlineBetalenIDs.Contains(message.Id) || r.OnlineBetalenID == message.Id || (reservationId != null && r.ID == reservationId.Value)).FirstOrDefault();

                // With no matching reservation the provider result is returned before any status
                // row is written or the transaction is committed.
                if (huidigeres == null) return result;

                var update = true;
                // First callback for this payment: a new row is built from the provider data,
                // keyed by result.Reference rather than message.Id.
                if (payment == null)
                {
                    payment = new ReserveringPaymentStatus
                    {
                        PaymentId = result.Reference,
                        Success = result.Status == "success",
                        Pending = result.Status is "pending" or "manualintervention",
                        ReservationId = huidigeres.ID,
                        Amount = result.Amount,
                        PaymentError = result.Message,
                        PaymentUrl = result.PayUrl,
                        ReserveringPaymentStatusTerminal = new ReserveringPaymentStatusTerminal
                        {
                            AskCustomerIdentification = result.Details.AskCustomerIdentification,
                            AskCustomerSignature = result.Details.AskCustomerSignature,
                            AskMerchantSignature = result.Details.AskMerchantSignature,
                            PrintCustomerReceipt = result.Details.PrintCustomerReceipt,
                            CustomerReceipt = result.Details.CustomerReceipt?.FromJson<string[]>().Join(Environment.NewLine),
                            MerchantReceipt = result.Details.MerchantReceipt?.FromJson<string[]>().Join(Environment.NewLine),
                        }
                    };
                }
                else
                {
                    // Only status, error and terminal flags are refreshed on an existing row;
                    // Amount and PaymentUrl keep their first values.
                    payment.Success = result.Status == "success";
                    payment.Pending = result.Status is "pending" or "manualintervention";
                    payment.PaymentError = result.Message;
                    if (payment.ReserveringPaymentStatusTerminal == null)
                    {
                        payment.ReserveringPaymentStatusTerminal = new ReserveringPaymentStatusTerminal();
                    }

                    payment.ReserveringPaymentStatusTerminal.AskCustomerIdentification = result.Details.AskCustomerIdentification;
                    payment.ReserveringPaymentStatusTerminal.AskCustomerSignature = result.Details.AskCustomerSignature;
                    payment.ReserveringPaymentStatusTerminal.AskMerchantSignature = result.Details.AskMerchantSignature;
                    payment.ReserveringPaymentStatusTerminal.PrintCustomerReceipt = result.Details.PrintCustomerReceipt;

                    // Receipts are overwritten only when the provider sends them, so a later
                    // callback without receipts keeps the ones already stored.
                    if (result.Details.CustomerReceipt != null)
                        payment.ReserveringPaymentStatusTerminal.CustomerReceipt = result.Details.CustomerReceipt.FromJson<string[]>().Join(Environment.NewLine);
                    
                    if (result.Details.MerchantReceipt != null)
                        payment.ReserveringPaymentStatusTerminal.MerchantReceipt = result.Details.MerchantReceipt.FromJson<string[]>().Join(Environment.NewLine);
                }
                _unitOfWork.ReserveringPaymentStatus.Update(payment);

                // A payment line is booked only for a completed payment (success and not pending),
                // and only when the settings ask for online payments to go straight into the
                // accounts.
                if (payment.Success && (payment.Pending == false && settings.OnlineBetalenDirectInBoekhouding))
                {
                    var paymentMethod = _unitOfWork.Betaalwijze.FindById(message.Betaalwijze);

                    // If the Betaalwijze id from the request is unknown, nothing is booked, but
                    // the status row is still saved.
                    if (paymentMethod != null)
                    {
                        // create backup
                        var status = _controller.Read(huidigeres.ID);
                        var oldValue = _controller.Reservering.ToJsonString();

                        huidigeres.Status = (int)status;
                        // These switches stop notifications, rent cost recalculation and the extra
                        // empty line during this automated update.
                        _controller.DisableNotify = true;
                        _controller.DisableBerekenKostenInHuur = true;
                        _controller.DisableAddEmptyRegel = true;

                        // Matching is by reference text containing the payment id, first among the
                        // loaded payments and then in the database, so a payment is booked once.
                        if (!_controller.Reservering.Betaling.Any(r => r.Referentie.Contains(message.Id)))
                        {
                            // It's not in the collection, so check the db to make sure it's not already added by an async process
                            if (!_unitOfWork.Betaling.AsNoTracking().Any(b => b.Referentie.Contains(message.Id)))
                            {
                                // It's not in the db so add it
                                var index = _controller.AddBetaling();
                                var referentie = $"Via CCV Terminal: {message.Id}";

                                // LastUpdate is Unix milliseconds; the DateTime taken from the UTC
                                // offset is used as the payment date.
                                _controller.WijzigBetaling(index, DateTimeOffset.FromUnixTimeMilliseconds(result.LastUpdate).DateTime, paymentMethod, null, result.Amount, referentie);
                                _controller.Update(UpdateCheckAction.None, false, true, true);

                                _auditHelper.AddAuditRecord(CrudAction.Update, BusinessType.Reserveringen, oldValue, _controller.Reservering.ToJsonString(), _controller.Reservering.ID, "Boeking gewijzigd via completepayment");
                                // On the booking path the unit-of-work commit below is skipped,
                                // and only the transaction scope is committed.
                                update = false;
                            }
                            else
                            {
                                // The payment already exists in the database, so only the status
                                // row change needs committing.
                                update = true;
                            }
                        }
                    }
                }
                if (update)
                    _unitOfWork.CommitWithoutDateTime(true);

                // Reached on every path past the reservation lookup, whether or not a payment line
                // was booked.
                scope.Commit();
                return result;
            }
        }

        public async Task<PaymentResultCCVTerminal> HandleReturnUrl(CCVTerminalRequest message)
        {
            // Dashes are removed before parsing; Guid.TryParse accepts the 32-digit form too, so
            // dashed and undashed guids both work, and anything else returns "failed".
            if (!Guid.TryParse(message.ResGuid.Replace("-", string.Empty), out var resGuid))
            {
                return new PaymentResultCCVTerminal
                {
                    Status = "failed"
                };
            }

            // The reservation is found by its online check-in guid, with status rows and their
            // terminal details loaded for building the answer.
            var current = _unitOfWork.Reservering
                 .IncludeOptimizedByPath("PaymentStatusses.ReserveringPaymentStatusTerminal")
                 .Where(r => r.OnlineCheckinId == resGuid)
                 .FirstOrDefault();

            if (current == null)
            {
                return new PaymentResultCCVTerminal
                {
                    Status = "failed"
                };
            }

            var payment = current.PaymentStatusses.Find(p => p.RedirectId == message.RedirectId);

            if (payment != null)
            {
                // A row that is still pending is refreshed through the webhook path, using the
                // stored PaymentId and the request's Betaalwijze, so the answer reflects the
                // provider's current state.
                if (!payment.Success && payment.Pending == true)
                {
                    return await HandleWebhook(new CCVTerminalRequest
                    {
                        Id = payment.PaymentId,
                        RedirectId = message.RedirectId,
                        ResGuid = message.ResGuid,
                        IsWebhook = true,
                        Betaalwijze = message.Betaalwijze,
                    });
                }

                // A final row is answered from stored data alone, without calling the provider.
                return new PaymentResultCCVTerminal
                {
                    Status = payment.Success ? "succes" : "failed",
                    Amount = payment.Amount.GetValueOrDefault(),
                    Details = new Details
                    {
                        AskCustomerIdentification = payment.ReserveringPaymentStatusTerminal.AskCustomerIdentification,
                        AskCustomerSignature = payment.ReserveringPaymentStatusTerminal.AskCustomerSignature,
                        AskMerchantSignature = payment.ReserveringPaymentStatusTerminal.AskMerchantSignature,
                        CustomerReceipt = payment.ReserveringPaymentStatusTerminal.CustomerReceipt,
                        MerchantReceipt = payment.ReserveringPaymentStatusTerminal.MerchantReceipt,
                        PrintCustomerReceipt = payment.ReserveringPaymentStatusTerminal.PrintCustomerReceipt,
                    }
                };
            }

            return new PaymentResultCCVTerminal
            {
                Status = "failed"
            };
        }
    }
}
