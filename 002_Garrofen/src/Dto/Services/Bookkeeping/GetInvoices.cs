/*
 * Authenticated ServiceStack request for invoices that are new or changed since a date, sent
 * either as a POST body or as a GET with both values in the path. The reply, bound through
 * IReturn, wraps the invoices in a list.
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
    [Route("/Bookkeeping/GetInvoices", "Post", Summary = "Gets a list of invoices that are new or changed since given date.")]
    [Route("/Bookkeeping/GetInvoices/{ChangedSince}/{FromInvoiceNumber}", "Get", Summary = "Gets a list of invoices that are new or changed since given date.")]
    public class GetInvoices : IReturn<GetInvoicesResponse>
    {
        [DataMember]
        [ApiMember(DataType = "date", Description = "Can not be earlier than 1 Jan of the previous year.", IsRequired = true)]
        public DateTime ChangedSince { get; set; }
        /// <summary>
        /// Unlike the optional field of the same name on GetCustomers, this one is marked required
        /// here.
        /// </summary>
        [DataMember]
        [ApiMember(DataType = "integer", Description = "Get new invoices created after this number.", IsRequired = true)]
        public int FromInvoiceNumber { get; set; }
    }

    [DataContract]
    public class GetInvoicesResponse
    {
        [DataMember]
        public List<Invoice> Result { get; set; }
    }
}
