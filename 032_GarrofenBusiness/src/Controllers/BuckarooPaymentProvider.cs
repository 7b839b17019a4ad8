/*
 * Talks to the Buckaroo payment service through its SDK to start payments, capture credit-card
 * reservations, start refunds and read a transaction's status, and turns each reply into a
 * PaymentResult. Each public call first splits the accessCode into a website key and an API key.
 * It then authenticates a fresh SdkClient request, sets the shared transaction fields and picks a
 * service-specific request from the payment method or card name before executing it. StartRefund
 * first reads the original transaction through GetPaymentInfoRefund to learn which service to
 * refund through. Status code 190 becomes Success, 791 and 792 become Pending, and request errors
 * are flattened into one text by GetErrorMessage.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Threading.Tasks;
using BuckarooSdk;
using BuckarooSdk.Configuration;
using BuckarooSdk.DataTypes;
using BuckarooSdk.DataTypes.RequestBases;
using BuckarooSdk.Services.CreditCards.AmericanExpress.Request;
using BuckarooSdk.Services.CreditCards.Request;
using BuckarooSdk.Services.Ideal.TransactionRequest;
using BuckarooSdk.Services.PayPal;
using BuckarooSdk.Services.PayPerEmail;
using BuckarooSdk.Services.Sofort;
using BuckarooSdk.Services.SimpleSepaDirectDebit;
using BuckarooSdk.Transaction;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Dto;
using Newtonsoft.Json;
using ServiceStack.Logging;
using Garrofen.Shared;

namespace Garrofen.Business.Controllers
{
    /// <summary>
    /// Holds no state besides the logger, and every method builds its own SdkClient, so nothing
    /// carries over between calls.
    /// </summary>
    public class BuckarooPaymentProvider : IPaymentProvider
    {
        /// <summary>
        /// Logger named after the runtime type, used by all methods for errors and status dumps.
        /// </summary>
        private readonly ILog _log;

        public BuckarooPaymentProvider()
        {
            _log = LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// Same status lookup as GetPaymentInfo, but reports the PaymentKey as PaymentID and
        /// derives Method from the Services list, which StartRefund then matches against its refund
        /// switch.
        /// </summary>
        private async Task<PaymentResult> GetPaymentInfoRefund(string accessCode, string paymentId)
        {
            var paymentClient = new SdkClient();
            // accessCode holds 'websiteKey;apiKey' with an optional ';test' suffix; for example
            // 'site;key;test' gives websiteKey 'site', apiKey 'key' and isTest true. A value
            // without any semicolon makes the [1] index throw.
            var websiteKey = accessCode.Split(';')[0];
            var apiKey = accessCode.Split(';')[1];
            // Only a trailing ';test' counts, and the authentication call receives the negation,
            // so test mode passes false there.
            var isTest = accessCode.EndsWith(";test");
            var statusRequests = new List<TransactionStatus>()
            {
                new TransactionStatus() {Key = paymentId}
            };
            // Asks for the status of exactly one transaction, keyed by paymentId, through the
            // synchronous GetMultipleStatuses call.
            var paymentStatusses = paymentClient.CreateRequest()
                .Authenticate(websiteKey, apiKey, !isTest, new CultureInfo("nl-NL"))
                .TransactionStatusRequest()
                .Statuses(new TransactionStatusBase(statusRequests))
                .GetMultipleStatuses();
            await Task.Delay(0);

            // A missing or empty list means Buckaroo returned no transaction for this key; the
            // result then has neither Success nor Pending and no Method, so StartRefund falls
            // through to its default branch.
            if (paymentStatusses.Transactions == null || paymentStatusses.Transactions.Count() == 0)
            {
                _log.Error("No transaction found at Buckaroo for payment id " + paymentId);
                return new PaymentResult { Success = false, Pending = false };
            }
            // Only the first returned transaction is used, since only one key was asked for.
            var buckarooTransactionStatus = paymentStatusses.Transactions[0];
            var method = buckarooTransactionStatus.ServiceCode;
            var paymentKey = buckarooTransactionStatus.PaymentKey;

            // When services are listed, method ends as the Name of the last service in the list,
            // because each differing name overwrites it; with no services it stays the
            // ServiceCode.
            if (buckarooTransactionStatus.Services != null)
            {
                foreach (var service in buckarooTransactionStatus.Services)
                {
                    if (method != service.Name)
                    {
                        method = service.Name;
                    }
                }
            }

            _log.Info("GetPaymentInfo:", buckarooTransactionStatus);
            // Status 190 maps to Success and 791 or 792 to Pending; any other code gives a result
            // that is neither.
            return new PaymentResult
            {
                PaymentID = paymentKey,
                Success = buckarooTransactionStatus.Status.Code.Code == 190,
                Pending = buckarooTransactionStatus.Status.Code.Code == 791 || buckarooTransactionStatus.Status.Code.Code == 792,
                DatePayed = buckarooTransactionStatus.Status.DateTime,
                Amount = buckarooTransactionStatus.AmountDebit,
                Method = method
            };
        }

        /// <summary>
        /// Looks up one transaction's status and reports its Key as PaymentID and its ServiceCode
        /// as Method; unlike GetPaymentInfoRefund it ignores the Services list.
        /// </summary>
        public async Task<PaymentResult> GetPaymentInfo(string accessCode, string paymentId)
        {
            var paymentClient = new SdkClient();
            var websiteKey = accessCode.Split(';')[0];
            var apiKey = accessCode.Split(';')[1];
            var isTest = accessCode.EndsWith(";test");
            var statusRequests = new List<TransactionStatus>()
            {
                new TransactionStatus() {Key = paymentId}
            };
            var paymentStatusses = paymentClient.CreateRequest()
                .Authenticate(websiteKey, apiKey, !isTest, new CultureInfo("nl-NL"))
                .TransactionStatusRequest()
                .Statuses(new TransactionStatusBase(statusRequests))
                .GetMultipleStatuses();
            await Task.Delay(0);

            if (paymentStatusses.Transactions == null || paymentStatusses.Transactions.Count() == 0)
            {
                _log.Error("No transaction found at Buckaroo for payment id " + paymentId);
                return new PaymentResult { Success = false, Pending = false };
            }

            // The empty case returned above, so First() always finds an element here.
            var buckarooTransactionStatus = paymentStatusses.Transactions.First();

            _log.Info("GetPaymentInfo:", buckarooTransactionStatus);
            return new PaymentResult
            {
                PaymentID = buckarooTransactionStatus.Key,
                Success = buckarooTransactionStatus.Status.Code.Code == 190,
                Pending = buckarooTransactionStatus.Status.Code.Code == 791 || buckarooTransactionStatus.Status.Code.Code == 792,
                DatePayed = buckarooTransactionStatus.Status.DateTime,
                Amount = buckarooTransactionStatus.AmountDebit,
                Method = buckarooTransactionStatus.ServiceCode
            };
        }

        /// <summary>
        /// Turns an earlier credit-card reservation, identified by transactionKey, into a payment
        /// of amount, which is already in major units unlike StartPayment's cents, choosing the
        /// card service from bankId.
        /// </summary>
        public PaymentResult CaptureCreditCard(string bankId, string accessCode, string transactionKey, decimal amount, string description, string currency = "EUR")
        {
            // Reservering omzetten naar betaling met creditkaart
            if (string.IsNullOrWhiteSpace(accessCode))
            {
                // A blank accessCode yields a default PaymentResult without contacting Buckaroo.
                return new PaymentResult();
            }
            // Blank currency falls back to EUR, since the parameter default only covers an omitted
            // argument, not an empty one.
            if (string.IsNullOrWhiteSpace(currency)) currency = "EUR";

            var paymentClient = new SdkClient();
            var websiteKey = accessCode.Split(';')[0];
            var apiKey = accessCode.Split(';')[1];
            var isTest = accessCode.EndsWith(";test");

            var transactionRequest = paymentClient.CreateRequest()
                .Authenticate(websiteKey, apiKey, !isTest, new CultureInfo("nl-NL"))
                .TransactionRequest();

            // OriginalTransactionKey links this capture to the reservation; the return and push
            // URLs are empty, so no redirect or push target is sent.
            var transaction = transactionRequest.SetBasicFields(new TransactionBase
            {
                AmountDebit = amount,
                Currency = currency,
                Invoice = description,
                Description = description,
                ServicesSelectableByClient = "",
                OriginalTransactionKey = transactionKey,
                ReturnUrl = "",
                PushUrl = "",
                PushUrlFailure = ""
            });

            ConfiguredServiceTransaction transactionRequest2 = null;
            var captureRequest = new CreditCardCaptureRequest();
            // bankId must match the card names exactly, including case; Amex takes its own capture
            // request type.
            switch (bankId)
            {
                case "Visa":
                    transactionRequest2 = transaction.Visa().Capture(captureRequest);
                    break;
                case "Mastercard":
                    transactionRequest2 = transaction.MasterCard().Capture(captureRequest);
                    break;
                case "Amex":
                    transactionRequest2 = transaction.AmericanExpress().Capture(new AmericanExpressCaptureRequest());
                    break;
                case "Vpay":
                    transactionRequest2 = transaction.VPay().Capture(captureRequest);
                    break;
                case "Maestro":
                    transactionRequest2 = transaction.Maestro().Capture(captureRequest);
                    break;
            }

            try
            {
                // Runs synchronously; any exception from the SDK or from reading the reply is
                // caught below and returned as a failed result.
                var result = transactionRequest2.Execute();

                // PaymentUrl is the redirect URL only when Buckaroo asks for a further action,
                // otherwise empty; a missing AmountDebit becomes 0.
                return new PaymentResult
                {
                    Success = (result.Status.Code.Code == 190),
                    //190 = Success
                    Pending = (result.Status.Code.Code == 791 || result.Status.Code.Code == 792),
                    PaymentError = GetErrorMessage(result),
                    PaymentID = result.Key,
                    PaymentUrl = result.RequiredAction == null ? "" : result.RequiredAction.RedirectURL,
                    Amount = result.AmountDebit.GetValueOrDefault()
                };

            }
            catch (Exception ex)
            {
                // The exception message goes both to the log and to PaymentError, so callers see
                // the same text.
                _log.Error(ex.Message, ex);
                return new PaymentResult
                {
                    Success = false,
                    Pending = false,
                    PaymentError = ex.Message,
                };
            }
        }

        /// <summary>
        /// Flattens every error category in the reply into one text, or returns null when
        /// RequestErrors is absent, so a null PaymentError means no request errors were reported.
        /// Example: one parameter error 'Amount invalid' and key 'K1' give 'Buckaroo error:',
        /// 'Amount invalid' and 'Transaction key: K1' on three lines.
        /// </summary>
        private static string GetErrorMessage(BuckarooSdk.DataTypes.Response.RequestResponse result)
        {
            string errorMsg = null;
            if (result.RequestErrors != null)
            {
                // The header line is always first, so the text is never empty even when every
                // category list is null.
                var messages = new List<string> { "Buckaroo error:" };
                if (result.RequestErrors.ActionErrors != null)
                    messages.AddRange(result.RequestErrors.ActionErrors.Select(x => x.ErrorMessage));
                if (result.RequestErrors.ChannelErrors != null)
                    messages.AddRange(result.RequestErrors.ChannelErrors.Select(x => x.ErrorMessage));
                if (result.RequestErrors.CustomParameterErrors != null)
                    messages.AddRange(result.RequestErrors.CustomParameterErrors.Select(x => x.ErrorMessage));
                if (result.RequestErrors.ParameterErrors != null)
                    messages.AddRange(result.RequestErrors.ParameterErrors.Select(x => x.ErrorMessage));
                if (result.RequestErrors.ServiceErrors != null)
                    messages.AddRange(result.RequestErrors.ServiceErrors.Select(x => x.ErrorMessage));

                errorMsg = string.Join(Environment.NewLine, messages);
                // The transaction key is appended last to tie the message to a Buckaroo
                // transaction.
                errorMsg += Environment.NewLine + "Transaction key: " + result.Key;
            }

            return errorMsg;
        }

        /// <summary>
        /// Starts a new payment of amountToPay cents through the service matching paymentmethod
        /// and, for iDEAL and cards, bankId; returns the payment key and the URL the customer must
        /// visit.
        /// </summary>
        public async Task<PaymentResult> StartPayment(string accessCode, OnlinePaymentMethods paymentmethod, int amountToPay,
            string description, string returnUrl, string reportUrl, string bankId, string languageIsoCode, string currency = "EUR")
        {
            if (string.IsNullOrWhiteSpace(accessCode)) return new PaymentResult();

            if (string.IsNullOrWhiteSpace(currency)) currency = "EUR";

            var paymentClient = new SdkClient();
            var websiteKey = accessCode.Split(';')[0];
            var apiKey = accessCode.Split(';')[1];
            var isTest = accessCode.EndsWith(";test");

            var transactionRequest = paymentClient.CreateRequest()
                .Authenticate(websiteKey, apiKey, !isTest, new CultureInfo("nl-NL"))
                .TransactionRequest();

            var transaction = transactionRequest.SetBasicFields(new TransactionBase
            {
                AmountDebit = (amountToPay / 100m),
                Currency = currency,
                Invoice = description,
                Description = description,
                ServicesSelectableByClient = "",
                ReturnUrl = returnUrl,
                PushUrl = reportUrl,
                PushUrlFailure = reportUrl,
                ContinueOnIncomplete = bankId == null ? ContinueOnIncomplete.RedirectToHTML : ContinueOnIncomplete.No,
            });

            ConfiguredServiceTransaction transactionRequest2 = null;
            switch (paymentmethod)
            {
                case OnlinePaymentMethods.IDeal:
                    // With an issuer chosen it is sent in the iDEAL pay request; a blank issuer
                    // falls back to the PayPerEmail invitation from GetLandingspageTransaction.
                    if (!bankId.IsNullOrEmptyOrWhiteSpace())
                    {
                        transactionRequest2 = transaction.Ideal().Pay(new IdealPayRequest
                        {
                            Issuer = bankId
                        });
                    }
                    else
                    {
                        transactionRequest2 = GetLandingspageTransaction(transaction);
                    }

                    break;
                case OnlinePaymentMethods.CreditCard:
                    // Card names are matched exactly and case-sensitively; any other value, null
                    // included, throws InvalidOperationException, which is outside the try below
                    // and so reaches the caller.
                    switch (bankId)
                    {
                        case "Visa":
                            transactionRequest2 = transaction.Visa().Pay(new CreditCardPayRequest());
                            break;
                        case "Mastercard":
                            transactionRequest2 = transaction.MasterCard().Pay(new CreditCardPayRequest());
                            break;
                        case "Amex":
                            transactionRequest2 = transaction.AmericanExpress().Pay(new AmericanExpressPayRequest());
                            break;
                        case "Vpay":
                            transactionRequest2 = transaction.VPay().Pay(new CreditCardPayRequest());
                            break;
                        case "maestro":
                            transactionRequest2 = transaction.Maestro().Pay(new CreditCardPayRequest());
                            break;
                        default:
                            throw new InvalidOperationException($"Creditcard with bankId {bankId} not supported");
                    }
                    break;
                case OnlinePaymentMethods.Paypal:
                    transactionRequest2 = transaction.PayPal().Pay(new PayPalPayRequest());
                    break;
                case OnlinePaymentMethods.SoFort:
                    transactionRequest2 = transaction.Sofort().Pay(new SofortPayRequest());
                    break;
                case OnlinePaymentMethods.Incasso:
                    transactionRequest2 = transaction.SimpleSepaDirectDebit().Pay(new SimpleSepaDirectDebitPayRequest());
                    break;
                // Any other method becomes a PayPerEmail invitation via
                // GetLandingspageTransaction.
                default:
                    transactionRequest2 = GetLandingspageTransaction(transaction);
                    break;
            }

            // Declared outside the try so the catch can log whatever reply arrived; it stays null
            // when ExecuteAsync itself threw.
            BuckarooSdk.DataTypes.Response.RequestResponse result = null;
            try
            {
                result = await transactionRequest2.ExecuteAsync();
                // PaymentUrl prefers the RequiredAction redirect; otherwise it takes the value of
                // the first parameter of the first service in the reply, or null when either list
                // is missing or empty.
                return new PaymentResult
                {
                    Success = result.Status.Code.Code == 190,
                    //190 = Success
                    Pending = result.Status.Code.Code == 791 || result.Status.Code.Code == 792,
                    PaymentError = GetErrorMessage(result),
                    PaymentID = result.Key,
                    PaymentUrl = result.RequiredAction != null ? result.RequiredAction.RedirectURL :
                        result.Services?.FirstOrDefault()?.Parameters?.FirstOrDefault()?.Value,
                    Amount = result.AmountDebit.GetValueOrDefault()
                };

            }
            catch (Exception ex)
            {
                _log.Error(ex.Message, ex);
                _log.Info(JsonConvert.SerializeObject(result));
                return new PaymentResult
                {
                    Success = false,
                    Pending = false,
                    PaymentError = ex.Message,
                };
            }
        }

        /// <summary>
        /// Builds a PayPerEmail payment invitation with fixed customer details, MerchantSendsEmail
        /// set and an empty PaymentMethodsAllowed, used wherever no specific service branch
        /// applies.
        /// </summary>
        private static ConfiguredServiceTransaction GetLandingspageTransaction(ConfiguredTransaction request)
        {
            return request.PayPerEmail().PaymentInvitation(new PayPerEmailPaymentInvitationRequest
            {
                PaymentMethodsAllowed = "",
                ExpirationDate = null,
                MerchantSendsEmail = true,
                CustomerEmail = "info@payments.example",
                CustomerGender = 1,
                CustomerFirstName = "Garrofen",
                CustomerLastName = "Payment",
                Attachment = ""
            });
        }

        /// <summary>
        /// Returns OnlinebetalenLogin unchanged; nothing here checks that it has the layout the
        /// other methods split as accessCode.
        /// </summary>
        public string GetApiKey(Data.Models.InstellingBase instellingen)
        {
            return instellingen.OnlinebetalenLogin;
        }

        /// <summary>
        /// Refunds amountToRefund cents of the transaction paymentId, first reading that
        /// transaction to learn which service it was paid with, because each service has its own
        /// refund request.
        /// </summary>
        public async Task<PaymentResult> StartRefund(string accessCode, string paymentId, int amountToRefund,
            string description, string reportUrl, string currency = "EUR")
        {
            if (string.IsNullOrWhiteSpace(accessCode))
            {
                return new PaymentResult();
            }
            if (string.IsNullOrWhiteSpace(currency)) currency = "EUR";

            var paymentClient = new SdkClient();
            var websiteKey = accessCode.Split(';')[0];
            var apiKey = accessCode.Split(';')[1];
            var isTest = accessCode.EndsWith(";test");
            // The status lookup runs before the refund request is built, and its Method drives the
            // switch below; an unknown paymentId leaves Method null and lands in the default
            // branch.
            var paymentStatus = await GetPaymentInfoRefund(accessCode, paymentId);

            var transactionRequest = paymentClient.CreateRequest()
                .Authenticate(websiteKey, apiKey, !isTest, new CultureInfo("nl-NL"))
                .TransactionRequest();

            var transaction = transactionRequest.SetBasicFields(new TransactionBase
            {
                AmountCredit = ((decimal)amountToRefund / 100.0m),
                Currency = currency,
                Invoice = description,
                PushUrl = reportUrl,
                PushUrlFailure = reportUrl,
                OriginalTransactionKey = paymentId
            });

            ConfiguredServiceTransaction transactionRequest2 = null;

            // Service names are matched case-sensitively against what Buckaroo returned, so a name
            // that differs only in case takes the default branch.
            switch (paymentStatus.Method)
            {

                case "ideal":
                    transactionRequest2 = transaction.Ideal().Refund(new IdealRefundRequest());
                    break;
                case "Visa":
                    transactionRequest2 = transaction.Visa().Refund(new CreditCardRefundRequest());
                    break;
                case "Mastercard":
                    transactionRequest2 = transaction.MasterCard().Refund(new CreditCardRefundRequest());
                    break;
                case "Amex":
                    transactionRequest2 = transaction.AmericanExpress().Refund(new AmericanExpressRefundRequest());
                    break;
                case "Vpay":
                    transactionRequest2 = transaction.VPay().Refund(new CreditCardRefundRequest());
                    break;
                case "maestro":
                    transactionRequest2 = transaction.Maestro().Refund(new CreditCardRefundRequest());
                    break;
                case "paypal":
                    transactionRequest2 = transaction.PayPal().Refund(new PayPalRefundRequest());
                    break;
                case "sofortueberweisung":
                    transactionRequest2 = transaction.Sofort().Refund(new SofortRefundRequest());
                    break;
                case "sepadirectdebit":
                    transactionRequest2 = transaction.SimpleSepaDirectDebit().Refund(new SimpleSepaDirectDebitRefundRequest());
                    break;

                default:
                    transactionRequest2 = GetLandingspageTransaction(transaction);
                    break;
            }

            try
            {

                // The outcome is mapped as in StartPayment, except that PaymentUrl is always empty
                // here.
                var result = await transactionRequest2.ExecuteAsync();
                return new PaymentResult
                {
                    Success = result.Status.Code.Code == 190,
                    //190 = Success
                    Pending = result.Status.Code.Code == 791 || result.Status.Code.Code == 792,
                    PaymentError = GetErrorMessage(result),
                    PaymentID = result.Key,
                    PaymentUrl = "",
                    Amount = result.AmountDebit.GetValueOrDefault()
                };

            }
            catch (Exception ex)
            {
                _log.Error(ex.Message, ex);
                return new PaymentResult
                {
                    Success = false,
                    Pending = false,
                    PaymentError = ex.Message,
                };
            }
        }
    }
}
