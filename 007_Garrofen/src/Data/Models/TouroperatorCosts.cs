namespace Garrofen.Data.Models
{
    /// <summary>
    /// A cost (CostID, an ExtraKosten) that applies to a tour operator's bookings, and how.
    /// </summary>
    public class TouroperatorCosts
    {
        public int ID { get; set; }
        public int TouroperatorId { get; set; }
        public int CostID { get; set; }
        public TourOperatorCostType TourOperatorCostType { get; set; }
        public virtual Touroperator Touroperator { get; set; }
    }
}
