/*
 * Price-update message built in one of three ways: empty; with a progress reporter and a From to
 * Until range; or with a Boekingstabel list and an Accommodatie. From and Until are get-only, so
 * they are DateTime.MinValue unless the range constructor ran.
 */
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;
using Garrofen.Business.Interfaces;
using Garrofen.Data.Models;

namespace Garrofen.Business.Requests
{
    public class UpdatePricesNightlyAtlRequest : IRequest
    {
        public UpdatePricesNightlyAtlRequest()
        {
        }

        public UpdatePricesNightlyAtlRequest(IReportProgress reportProgress, DateTime from, DateTime until)
        {
            ReportProgress = reportProgress;
            From = from;
            Until = until;

            // Unset is true only after the range constructor; the list constructor sets false, the
            // parameterless one leaves the default false, and the public setter can change it
            // later.
            Unset = true;
        }

        public UpdatePricesNightlyAtlRequest(List<Boekingstabel> bijTeWerken, Accommodatie accommodatie)
        {
            BijTeWerken = bijTeWerken;
            Accommodatie = accommodatie;

            Unset = false;
        }

        public List<Boekingstabel> BijTeWerken { get; set; }

        public Accommodatie Accommodatie { get; set; }

        public IReportProgress ReportProgress { get; }

        public DateTime From { get; }
        public DateTime Until { get; }

        public bool Unset { get; set; }
    }
}
