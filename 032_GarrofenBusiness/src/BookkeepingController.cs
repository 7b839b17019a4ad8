/*
 * Records and reads bookkeeping data (payments, customers, invoices and payment methods) by
 * building one request object per call and sending it through the injected dispatcher, which
 * returns the result. AddPayment and FetchPaymentMethods dispatch synchronously and return the
 * value itself, while the other methods return the dispatcher's task. Dispose disposes the
 * dispatcher, so the controller owns it from construction on.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
    public class BookkeepingController : BusinessController, IBookkeepingController
    {
        private readonly IDispatcher _dispatcher;

        public BookkeepingController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }
        
        /// <summary>
        /// A payment can be tied to an invoice number, reservation number, external reservation
        /// number or reservation id, all optional and passed on unchanged. When omitted,
        /// checkExisting defaults to false rather than null. The bool result comes straight from
        /// the dispatcher.
        /// </summary>
        public bool AddPayment(int? invoiceNumber, int? reservationNumber, string externalReservationNumber,
            string targetpayTransactionId, decimal amount, string description, int paymentMethodId, DateTime payDate, int? externalId,
            int? reservationId = null, bool? checkExisting = false)
        {
            return _dispatcher.DispatchWithResult(new AddPaymentRequest()
            {
                Amount = amount,
                Description = description,
                InvoiceNumber = invoiceNumber,
                ReservationNumber = reservationNumber,
                ExternalReservationNumber = externalReservationNumber,
                TargetPayTransactionId = targetpayTransactionId,
                PayDate = payDate,
                PaymentMethodId = paymentMethodId,
                ExternalId = externalId,
                ReservationId = reservationId,
                CheckExisting = checkExisting
            });
        }

        /// <summary>
        /// The payment to change is identified by externalId, and paymentMethodId is sent as the
        /// request's PaymentMethod.
        /// </summary>
        public Task<bool> ChangePayment(int externalId, decimal amount, string description, int paymentMethodId, DateTime payDate)
        {
            return _dispatcher.DispatchWithResultAsync(new ChangePaymentRequest()
            {
                Amount = amount,
                Description = description,
                ExternalId = externalId,
                PayDate = payDate,
                PaymentMethod = paymentMethodId
            });
        }
        
        /// <summary>
        /// ids is passed as given, so null and empty arrays reach the request unchanged.
        /// </summary>
        public Task<List<Klant>> FetchCustomers(DateTime changedSince, int fromInvoiceNumber, int[] ids)
        {
            return _dispatcher.DispatchWithResultAsync(new FetchCustomersRequest()
            {
                ChangedSince = changedSince,
                FromInvoiceNumber = fromInvoiceNumber,
                Ids = ids
            });
        }
        
        public Task<List<Reservering>> FetchInvoices(DateTime changedSince, int fromInvoiceNumber)
        {
            return _dispatcher.DispatchWithResultAsync(new FetchInvoicesRequest()
            {
                ChangedSince = changedSince,
                FromInvoiceNumber = fromInvoiceNumber
            });
        }
        
        public Task<List<Betaalwijze>> FetchPaymentMethodsAsync()
        {
            return _dispatcher.DispatchWithResultAsync(new FetchPaymentMethodsRequest());
        }

        public Task<List<BetalingDto>> FetchPayments(DateTime changedSince)
        {
            return _dispatcher.DispatchWithResultAsync(new FetchPaymentsRequest()
            {
                ChangedSince = changedSince
            });
        }

        /// <summary>
        /// Builds the same request as FetchPaymentMethodsAsync but uses the synchronous dispatch,
        /// returning the list only after the dispatcher has produced it.
        /// </summary>
        public List<Betaalwijze> FetchPaymentMethods()
        {
            return _dispatcher.DispatchWithResult(new FetchPaymentMethodsRequest());
        }

        public override void Dispose()
        {
            _dispatcher?.Dispose();	
        }
    }
}
