/*
 * Completes an online payment for a reservation, either by handing the work to the channel-manager
 * storage queue or by processing it inline under a Redis lock. Inline processing asks the payment
 * provider for the payment's state, saves it as a ReserveringPaymentStatus, and, when settings
 * allow and the payment succeeded and is not pending, books a Betaling through the reservation
 * controller and writes an audit record. Changes are saved once: either by the controller's
 * UpdateAsync when a payment is booked, or by the unit of work commit at the end.
 */
using Garrofen.Business.Controllers;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Gateways.Interfaces.StorageQueue;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using Newtonsoft.Json;
using ServiceStack.Logging;
using System;
using System.Data.Entity;
using System.Linq;
using System.Linq.Expressions;
using System.Threading.Tasks;
using Garrofen.Shared;

namespace Garrofen.Business.Handlers
{
    public class CompletePaymentRequestHandler : IHandleAsync<CompletePaymentRequest, PaymentResult>
    {
        private readonly IReserveringBeheerController _controller;
        private readonly ICreatePaymentProvider _paymentCreator;
        private readonly IUnitOfWork _unitOfWork;
        private readonly ILog _log;
        private readonly IAuditHelper _auditHelper;
        private readonly ServiceStack.Redis.IRedisClient _redisClient;
        private readonly IHaveConnectionString _haveConnectionString;
        /// <summary>
        /// Bound in the constructor to the ChannelManager queue; only the deferred path uses it.
        /// </summary>
        private readonly IStorageQueueGateway _channelQueue;

        public CompletePaymentRequestHandler(IUnitOfWork unitOfWork, IReserveringBeheerController controller, ICreatePaymentProvider paymentCreator, 
            IAuditHelper auditHelper, ServiceStack.Redis.IRedisClient redisClient, IHaveConnectionString haveConnectionString, 
            IStorageQueueGatewayProvider queueProvider)
        {

            _auditHelper = auditHelper;
            _controller = controller;
            _paymentCreator = paymentCreator;
            _unitOfWork = unitOfWork;
            _redisClient = redisClient;
            _haveConnectionString = haveConnectionString;
            _channelQueue = queueProvider.GetQueue(StorageQueueGatewayType.ChannelManager);
            _log = LogManager.GetLogger(GetType());
        }

        public async Task<PaymentResult> Handle(CompletePaymentRequest message)
        {
            // Settings are read once without tracking and drive both the queue decision and the
            // provider choice.
            var instelling = await _unitOfWork.Instelling.AsNoTracking().FirstOrDefaultAsync();

            // Queues only when the caller asks for it and the configured provider is not 1; a
            // missing provider setting counts as 1, so it is processed inline.
            if (message.QueueMessage && instelling.OnlineBetalenProvider.GetValueOrDefault(1) != 1)
            {
                _log.Debug("Queued CompletePaymentRequestHandler", message);
                // Server and Database are copied in so that whoever consumes the message can reach
                // the same database.
                var queueMessage = new CompletePaymentMessage() {
                    CommandType = "CompletePaymentMessage",
                    Server = _haveConnectionString.Server,
                    Database = _haveConnectionString.Database,
                    IsCcv = message.IsCcv,
                    IsCreditCardConfirmation = message.IsCreditCardConfirmation,
                    PaymentId = message.PaymentId,
                };
                
                var messageToSend = Newtonsoft.Json.JsonConvert.SerializeObject(queueMessage);

                // The three-second initial delay keeps the message hidden in the queue before it
                // can be picked up.
                await _channelQueue
                    .AddMessageAsync(
                        messageToSend,
                        initialDelay: TimeSpan.FromSeconds(3)
                    );

                // Success here only means the message was queued, not that the payment succeeded.
                return new PaymentResult { Success = true };
            }
            
            _log.Info("Process CompletePaymentRequestHandler", message);
            // The lock key joins the database name and the payment id, so concurrent completions
            // of the same payment in the same database run one after another.
            using (_redisClient.AcquireLock($"CompletePaymentRequestHandler{_unitOfWork.DatabaseName}{message.PaymentId}", TimeSpan.FromSeconds(20)))
            {
                _log.Debug("got settings", instelling);

                IPaymentProvider paymentProvider;

                // The CCV flag overrides the configured provider; otherwise the setting is cast to
                // PaymentProvider, defaulting to 1.
                if (message.IsCcv)
                {
                    paymentProvider = _paymentCreator.Create(PaymentProvider.Ccv);
                }
                else
                {
                    paymentProvider = _paymentCreator.Create((PaymentProvider)instelling.OnlineBetalenProvider.GetValueOrDefault(1));
                }

                // The API key is taken from the settings by the chosen provider.
                var info = await paymentProvider.GetPaymentInfo(paymentProvider.GetApiKey(instelling), message.PaymentId);
                _log.Info("Payment info for " + message.PaymentId, info);

                // A provider error is only logged; processing continues, so the error is still
                // stored on the payment status.
                if (!info.PaymentError.IsNullOrEmptyOrWhiteSpace())
                {
                    _log.Error($"PaymentProvider error - CompletePayment failed for database {_unitOfWork.DatabaseName}, PaymentID {message.PaymentId}, error: {info.PaymentError}");
                }

                // An existing status row supplies a reservation id, the third way of matching a
                // reservation below.
                var paymentStatus = await _unitOfWork.ReserveringPaymentStatus.FindWhere(p => p.PaymentId == message.PaymentId).FirstOrDefaultAsync();
                var reservationId = paymentStatus?.ReservationId;

                // A reservation matches when its payment id list contains the id, its single
                // payment id equals it, or its ID equals the status row's reservation id.
                var reservering = await _unitOfWork.Reservering.FindWhere(r => r.OnlineBetalenIDs.Contains(message.PaymentId) || r.OnlineBetalenID == message.PaymentId ||  ( reservationId != null && r.ID == reservationId.Value ) ).FirstOrDefaultAsync();

                // With no reservation, Buckaroo results are returned quietly; other providers
                // throw only when the payment succeeded, and failed payments are returned.
                if (reservering == null)
                {
                    if (paymentProvider is BuckarooPaymentProvider)
                    {
                        _log.Debug("reservation not found", message.PaymentId);
                        return info;
                    }
                    else
                    {
                        if (info.Success)
                        {
                            throw new InvalidOperationException("Did not find a reservation to complete payment for");
                        }
                        
                        return info;
                    }
                }

                // A new status row takes its PaymentId from the provider info rather than from the
                // message.
                if (paymentStatus == null)
                {
                    _log.Warn("Current payment status not found, adding new");
                    paymentStatus = new ReserveringPaymentStatus
                    {
                        PaymentId = info.PaymentID,
                        Success = info.Success,
                        Pending = info.Pending,
                        ReservationId = reservering.ID,
                        Amount = info.Amount,
                        PaymentError = info.PaymentError,
                        PaymentUrl = info.PaymentUrl,
                    };
                }
                else
                {
                    paymentStatus.Success = info.Success;
                    paymentStatus.Pending = info.Pending;
                    paymentStatus.PaymentError = info.PaymentError;
                }

                // The status update is only staged here; it is saved by UpdateAsync or by the
                // final commit.
                _unitOfWork.ReserveringPaymentStatus.Update(paymentStatus);


                // Stays true unless UpdateAsync saves everything, which prevents a second commit.
                bool commit = true;

                // A payment is booked only when it succeeded, is not pending, and the settings ask
                // for direct booking into the accounts.
                if (info.Success && !info.Pending && instelling.OnlineBetalenDirectInBoekhouding)
                {
                    Betaalwijze paymentMethod = null;
                    // Credit card confirmations use the first payment method flagged for the
                    // payment provider; other payments use the configured method id, if set.
                    if (message.IsCreditCardConfirmation)
                    {
                        paymentMethod = await _unitOfWork.Betaalwijze.FindWhere(x => x.UseForPaymentProvider).FirstOrDefaultAsync();
                    }
                    else
                    {
                        if (instelling.OnlineBetalenBetaalwijze.HasValue)
                            paymentMethod = _unitOfWork.Betaalwijze.FindById(instelling.OnlineBetalenBetaalwijze.Value);
                    }

                    if (paymentMethod != null)
                    {
                        // Read loads the reservation into the controller and returns its status,
                        // which is copied onto the tracked entity; the JSON snapshot taken before
                        // any change is the audit's old value.
                        var currentStatus = _controller.Read(reservering.ID);
                        var oldReservering = ReserveringsProgramma.StringUtils.ToJsonString(_controller.Reservering);
                        reservering.Status = (int)currentStatus;

                        // These flags are set before the payment is added so that the update sends
                        // no notification, does not recalculate costs and adds no empty line.
                        _controller.DisableNotify = true;
                        _controller.DisableBerekenKostenInHuur = true;
                        _controller.DisableAddEmptyRegel = true;

                        // Checks for duplicates twice: first among the payments of the loaded
                        // reservation, then across every Betaling in the database, by a reference
                        // that contains the payment id.
                        if (!_controller.Reservering.Betaling.Any(b => b.Referentie.Contains(message.PaymentId)))
                        {
                            if (!_unitOfWork.Betaling.AsNoTracking().Any(b => b.Referentie.Contains(message.PaymentId)))
                            {
                                var betaalingID = _controller.AddBetaling();

                                var methodText = "Online via ";

                                // For example, method "landingpage" with id P1 gives "Online via
                                // CCV: P1"; unknown methods are appended as they are.
                                if (info.Method == "landingpage")
                                {
                                    methodText += "CCV";
                                }
                                else if (info.Method == "payperemail")
                                {
                                    methodText += "Buckaroo";
                                }
                                else
                                {
                                    methodText += info.Method;
                                }

                                methodText = $"{methodText}: {message.PaymentId}";

                                // Reuses the status already on the controller's reservation for
                                // this payment, or builds a new one from the provider info.
                                var existingPaymentStatus = _controller.Reservering.PaymentStatusses.Where(p => p.PaymentId == message.PaymentId).FirstOrDefault();

                                if (existingPaymentStatus == null)
                                {
                                    existingPaymentStatus = new ReserveringPaymentStatus { PaymentId = info.PaymentID, ReservationId = reservering.ID, Amount = info.Amount, PaymentError = info.PaymentError, PaymentUrl = info.PaymentUrl };
                                }

                                _controller.Reservering.PaymentStatusses.Add(existingPaymentStatus);

                                existingPaymentStatus.Success = info.Success;
                                existingPaymentStatus.Pending = info.Pending;

                                // The reference text contains the payment id, which is what the
                                // duplicate checks above will find on a later call.
                                _controller.WijzigBetaling(betaalingID, info.DatePayed, paymentMethod, null, info.Amount, methodText);

                                _log.Debug($"Preparing to add payment: {betaalingID}, {info.DatePayed}, {paymentMethod.Naam}, {info.Amount}, {methodText}");

                                // This update saves the reservation, the new payment and the
                                // staged status together.
                                await _controller.UpdateAsync(UpdateCheckAction.None, false, true, true);

                                _log.Debug("Comitted by updating reservation");

                                // The audit compares the snapshot taken before the change with the
                                // reservation after the update.
                                await _auditHelper.AddAuditRecordAsync(CrudAction.Update, BusinessType.Reserveringen, oldReservering, ReserveringsProgramma.StringUtils.ToJsonString(_controller.Reservering), _controller.Reservering.ID, "Boeking gewijzigd via completepayment");

                                commit = false;
                            }
                            else
                            {
                                // The payment exists on another reservation, so nothing is booked
                                // and only the status is committed.
                                _log.Warn($"Payment was already added, but not related to provided reservation id {reservering.ID}. Updating payment status only.");
                                commit = true;
                            }
                        }
                        else
                        {
                            _log.Debug("Payment was already added");
                        }

                        oldReservering = null;
                    }
                    else
                    {
                        _log.Error("Betaalwijze not found, settings might not be correct");
                    }
                }
                else
                {
                    _log.Info($"Not adding payment, succes: {info.Success}, pending: {info.Pending}, OnlineBetalenDirectInBoekhouding: {instelling.OnlineBetalenDirectInBoekhouding}");
                }

                // Saves the staged status change whenever UpdateAsync did not already save it.
                if (commit)
                {
                    _log.Info("Committed");
                    _unitOfWork.CommitWithoutDateTime(true);
                }

                // The provider's payment info is returned whether or not a payment was booked.
                return info;
            }
        }
    }
}
