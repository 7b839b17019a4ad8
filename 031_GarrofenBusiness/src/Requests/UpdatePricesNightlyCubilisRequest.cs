/*
 * Price-update message built empty, with a progress reporter and a From to Until range, or with a
 * Boekingstabel list and an Accommodatie. ReportProgress, BijTeWerken and Accommodatie are
 * get-only, so they can come only from a constructor; From and Until stay settable and default to
 * DateTime.MinValue.
 */
using System;
using System.Collections.Generic;
using Garrofen.Business.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.Data.Models;

namespace Garrofen.Business.Requests
{
    public class UpdatePricesNightlyCubilisRequest : IRequest
    {
        public UpdatePricesNightlyCubilisRequest()
        {
        }

        public UpdatePricesNightlyCubilisRequest(IReportProgress reportProgress, DateTime from, DateTime until)
        {
            ReportProgress = reportProgress;
            From = from;
            Until = until;
        }

        public UpdatePricesNightlyCubilisRequest(List<Boekingstabel> bijTeWerken, Accommodatie accommodatie)
        {
            BijTeWerken = bijTeWerken;
            Accommodatie = accommodatie;
        }

        public List<Boekingstabel> BijTeWerken { get; }

        public Accommodatie Accommodatie { get; }

        public IReportProgress ReportProgress { get; }

        public DateTime From { get; set; }
        public DateTime Until { get; set; }
    }
}
