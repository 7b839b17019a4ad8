/*
 * Request typed to a List of Klant; ChangedSince is a non-nullable DateTime, so an unset value is
 * DateTime.MinValue.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;

namespace Garrofen.Business.Requests
{
    public class FetchCustomersRequest : IRespondWith<List<Klant>>
    {
        public DateTime ChangedSince { get; set; }
        public int? FromInvoiceNumber { get; set; }
        public int[] Ids { get; set; }
    }
}
