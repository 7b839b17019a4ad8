/*
 * Requests List<TaakLijstItem> for From–Until and a Lijstnaam string that remains null unless
 * assigned.
 */
using System;
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetTakenLijstReportRequest : IRespondWith<List<TaakLijstItem>>
    {
        public DateTime From { get; set; }
        public DateTime Until { get; set; }
        public string Lijstnaam { get; set; }
    }
}
