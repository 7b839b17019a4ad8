namespace Garrofen.Data.Models
{
    /// <summary>
    /// An action (ActionID, an Actie) that applies to a tour operator's bookings, and how.
    /// </summary>
    public class TouroperatorAction
    {
        public int ID { get; set; }
        public int TouroperatorId { get; set; }
        public int ActionID { get; set; }
        public TourOperatorActionType TourOperatorActionType { get; set; }
        public virtual Touroperator Touroperator { get; set; }
    }
}
