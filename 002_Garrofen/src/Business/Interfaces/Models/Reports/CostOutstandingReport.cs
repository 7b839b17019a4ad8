/*
 * Report for one Date listing CostOutstandingV2 entries from Data.Models and the related
 * reservations.
 */
using System.Collections.Generic;
using Garrofen.Data.Models;
using System;
namespace Garrofen.Business.Interfaces.Models.Reports
{
    public class CostOutstandingReport
    {
        public CostOutstandingReport()
        {
            // Both lists start empty, so code can add entries without null checks.
            OutstandingCosts = new List<CostOutstandingV2>();
            Reservations = new List<ReserveringPlaceholder>();
        }
        
        public DateTime Date { get; set; }

        public List<CostOutstandingV2> OutstandingCosts { get; set; }

        public List<ReserveringPlaceholder> Reservations { get; set; }
    }
}
