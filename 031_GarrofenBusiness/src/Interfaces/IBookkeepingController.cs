/*
 * Declares a disposable contract for bookkeeping data: invoices, customers, payment methods and
 * payments read by change date, and adding or changing a payment.
 */
using Garrofen.Business.Requests;
using Garrofen.Data.Models;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Garrofen.Business.Interfaces
{
    public interface IBookkeepingController: IDisposable
    {
        Task<List<Reservering>> FetchInvoices(DateTime changedSince, int fromInvoiceNumber);
        /// <summary>
        /// ids narrows the customers next to changedSince and fromInvoiceNumber.
        /// </summary>
        Task<List<Klant>> FetchCustomers(DateTime changedSince, int fromInvoiceNumber, int[] ids);
        Task<List<Betaalwijze>> FetchPaymentMethodsAsync();
        List<Betaalwijze> FetchPaymentMethods();
        Task<List<BetalingDto>> FetchPayments(DateTime changedSince);
        /// <summary>
        /// A payment can be matched through any of several identifiers: invoice number, reservation
        /// number, external reservation number, transaction id, external id or reservation id. Only
        /// the amount, description, payment method and pay date are required values; checkExisting
        /// is a nullable bool that defaults to false.
        /// </summary>
        bool AddPayment(int? invoiceNumber, int? reservationNumber, string externalReservationNumber, string targetpayTransactionId, decimal amount, string description, int paymentMethodId, DateTime payDate, int? externalId, int? reservationId = null, bool? checkExisting = false);
        /// <summary>
        /// Changes an existing payment by its int id and reports the outcome as a bool.
        /// </summary>
        Task<bool> ChangePayment(int paymentId, decimal amount, string description, int paymentMethodId, DateTime payDate);
    }
}
