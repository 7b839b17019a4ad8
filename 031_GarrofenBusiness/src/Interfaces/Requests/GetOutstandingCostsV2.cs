/*
 * Takes a From–Until range, a list of CostGroup strings and arrival and departure flags for
 * List<CostOutstandingReport>.
 */
using System;
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetOutstandingCostsV2 : IRespondWith<List<CostOutstandingReport>>
    {
        public DateTime From { get; set; }

        public DateTime Until { get; set; }


        /// <summary>
        /// CostGroup is a list of strings here and stays null until set.
        /// </summary>
        public List<string> CostGroup { get; set; }


        public bool InclArrival { get; set; }

        public bool InclDeparture { get; set; }
    }
}
