/*
 * Filters a List<CostOutstanding> by From–Until, the nullable ExlcudeReservation id, a CostGroup
 * string and stock, arrival and departure flags.
 */
using System;
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetOutstandingCosts : IRespondWith<List<CostOutstanding>>
    {
        /// <summary>
        /// ForReport is the only constructor argument, so each instance is created with it set; the
        /// setter can change it later.
        /// </summary>
        public GetOutstandingCosts(bool forReport)
        {
            ForReport = forReport;
        }

        public DateTime From { get; set; }

        public DateTime Until { get; set; }

        public int? ExlcudeReservation { get; set; }

        public bool OnlyWithStock { get; set; }

        public string CostGroup { get; set; }

        public bool ForReport { get; set; }

        public bool InclArrival { get; set; }

        public bool InclDeparture { get; set; }
    }
}
