/*
 * Requests a list of BtwReportPlaceholder for the From–Until range, with InclEindafrekeningen as
 * its one flag, false unless set.
 */
using System;
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class BtwReportRequest : IRespondWith<List<BtwReportPlaceholder>>
    {
        public DateTime From { get; set; }
        public DateTime Until { get; set; }
        public bool InclEindafrekeningen { get; set; }
    }
}
