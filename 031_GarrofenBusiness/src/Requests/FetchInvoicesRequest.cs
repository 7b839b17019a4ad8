/*
 * Request typed to a List of Reservering, with a required changed-since time and an optional
 * starting invoice number.
 */
using System;
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class FetchInvoicesRequest : IRespondWith<List<Reservering>>
    {
        public DateTime ChangedSince { get; set; }
        public int? FromInvoiceNumber { get; set; }
    }
}
