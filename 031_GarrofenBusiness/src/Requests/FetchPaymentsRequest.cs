/*
 * Declares BetalingDto, pairing a Betaling with an optional Factuurnummer, and a request typed to
 * a list of those, filtered by a changed-since time.
 */
using System;
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class BetalingDto
    {
        public Betaling Betaling { get; set; }
        public int? Factuurnummer { get; set; }
    }

    public class FetchPaymentsRequest : IRespondWith<List<BetalingDto>>
    {
        public DateTime ChangedSince { get; set; }
    }
}
