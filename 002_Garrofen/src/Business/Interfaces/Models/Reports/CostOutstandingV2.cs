/*
 * Extends the outstanding-cost report row with five integer counts, one each for Adult, Child,
 * Youth, Baby and Senior.
 */
namespace Garrofen.Business.Interfaces.Models.Reports
{
    public class CostOutstandingV2 : CostOutstanding
    {
        public CostOutstandingV2()
        {

        }

        public int Adult { get; set; }
        public int Child { get; set; }
        public int Youth { get; set; }
        public int Baby { get; set; }
        public int Senior { get; set; }
    }
}
