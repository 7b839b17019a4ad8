/*
 * Outstanding amount of one cost, identified by CostID and CostCode, with its stock, rest, a date,
 * a VAT rate and the reservations involved.
 */
using System.Collections.Generic;
namespace Garrofen.Business.Interfaces.Models.Reports
{
    public class CostOutstanding
    {
        public CostOutstanding()
        {
            // Reservations starts empty so callers can add to it right away.
            Reservations = new List<ReserveringPlaceholder>();
        }

        public int CostID { get; set; }

        public string CostCode { get; set; }

        public decimal OutStanding { get; set; }

        public decimal Stock { get; set; }

        /// <summary>
        /// Stored next to OutStanding and Stock; this type does not compute it from them.
        /// </summary>
        public decimal Rest { get; set; }

        public System.DateTime Date { get; set; }

        public List<ReserveringPlaceholder> Reservations { get; set; }

        /// <summary>VAT rate (percent) charged on the cost when its stock is used up.</summary>
        public decimal Tarief { get; set; }
    }
}
