/*
 * Price-update message built empty, with a progress reporter and a From to Until range, or with a
 * Boekingstabel list and an Accommodatie. ReportProgress, BijTeWerken, Accommodatie and From are
 * get-only, so only a constructor sets them; Until alone stays settable, and both dates default to
 * DateTime.MinValue.
 */
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;
using Garrofen.Business.Interfaces;
using Garrofen.Data.Models;

namespace Garrofen.Business.Requests
{
    public class UpdatePricesNightlySmartHotelRequest : IRequest
    {
        public UpdatePricesNightlySmartHotelRequest()
        {
        }

        public UpdatePricesNightlySmartHotelRequest(IReportProgress reportProgress, DateTime from, DateTime until)
        {
            ReportProgress = reportProgress;
            From = from;
            Until = until;
        }

        public UpdatePricesNightlySmartHotelRequest(List<Boekingstabel> bijTeWerken, Accommodatie accommodatie)
        {
            BijTeWerken = bijTeWerken;
            Accommodatie = accommodatie;
        }

        public List<Boekingstabel> BijTeWerken { get; }

        public Accommodatie Accommodatie { get; }

        public IReportProgress ReportProgress { get; }

        public DateTime From { get; }
        public DateTime Until { get; set; }
    }
}
