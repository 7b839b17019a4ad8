/*
 * Query answered with a dictionary of BtwPercentage keyed by int, for one InvoiceDate; if the date
 * is not set, it stays at DateTime.MinValue.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;

namespace Garrofen.Business.Requests
{
    public class GetValidVatPercentages : IRespondWith<Dictionary<int, BtwPercentage>>
    {
        public DateTime InvoiceDate { get; set; }

        public GetValidVatPercentages()
        {
        }
    }
}
