using System.Collections.Generic;

namespace Garrofen.Lightspeed
{
    /// <summary>
    /// Answer of f/finance/{businessLocationId}/dailyFinancials: the day's sales.
    /// </summary>
    public class DailyFinancials
    {
        public List<Sale> sales { get; set; }
    }
}
