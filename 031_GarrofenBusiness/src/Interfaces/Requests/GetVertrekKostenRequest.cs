/*
 * Report request over From to Until with an ExtraKosten string, answered with a list of
 * ReserveringPlaceholder rows.
 */
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;


namespace Garrofen.Business.Interfaces.Requests
{
    public class GetVertrekKostenRequest : IRespondWith<List<ReserveringPlaceholder>>
    {
        public DateTime From { get; set; }
        public DateTime Until { get; set; }
        public string ExtraKosten { get; set; }

    }
}
