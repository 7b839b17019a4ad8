/*
 * Authenticated ServiceStack request for payments that are new or changed since a date, sent as a
 * POST body or as a GET with the date in the path. Per the route summaries, it returns only
 * payments whose payment method has a ledger number.
 */
using ServiceStack;
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Dto.Services.Bookkeeping
{
    [DataContract]
    [Authenticate]
    [Api("Methods to implement a connection with Bookkeeping software.")]
    [Route("/Bookkeeping/GetPayments", "Post", Summary = "Gets a list of payments to be exported (Paymentmethod with Ledgernumber) that are new or changed since given date.")]
    [Route("/Bookkeeping/GetPayments/{ChangedSince}", "Get", Summary = "Gets a list of payments to be exported (Paymentmethod with Ledgernumber) that are new or changed since given date.")]
    public class GetPayments : IReturn<GetPaymentsResponse>
    {
        /// <summary>
        /// Has the same lower bound as GetInvoices and GetCustomers. As a non-nullable DateTime, an
        /// omitted value binds DateTime.MinValue.
        /// </summary>
        [DataMember]
        [ApiMember(DataType = "date", Description = "Can not be earlier than 1 Jan of the previous year.", IsRequired = true)]
        public DateTime ChangedSince { get; set; }
    }

    /// <summary>
    /// Reply wrapping the matching payments in a list.
    /// </summary>
    [DataContract]
    public class GetPaymentsResponse
    {
        [DataMember]
        public List<Payment> Result { get; set; }
    }
}
