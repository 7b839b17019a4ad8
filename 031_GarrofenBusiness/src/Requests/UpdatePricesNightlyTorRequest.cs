/*
 * Price-update message built empty, with a progress reporter and a From to Until range, or with a
 * Boekingstabel list and an Accommodatie. Only ReportProgress is get-only; BijTeWerken,
 * Accommodatie, From and Until can also be set after construction, with the dates defaulting to
 * DateTime.MinValue.
 */
using System;
using System.Collections.Generic;
using Garrofen.Business.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.Data.Models;

namespace Garrofen.Business.Requests
{
    public class UpdatePricesNightlyTorRequest : IRequest
    {
        public UpdatePricesNightlyTorRequest()
        {
        }

        public UpdatePricesNightlyTorRequest(IReportProgress reportProgress, DateTime from, DateTime until)
        {
            ReportProgress = reportProgress;
            From = from;
            Until = until;
        }

        public UpdatePricesNightlyTorRequest(List<Boekingstabel> bijTeWerken, Accommodatie accommodatie)
        {
            BijTeWerken = bijTeWerken;
            Accommodatie = accommodatie;
        }

        public List<Boekingstabel> BijTeWerken { get; set; }

        public Accommodatie Accommodatie { get; set; }

        public IReportProgress ReportProgress { get; }

        public DateTime From { get; set; }
        public DateTime Until { get; set; }
    }
}
