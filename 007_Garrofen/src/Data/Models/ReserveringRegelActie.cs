using Garrofen.Data.Interfaces;

namespace Garrofen.Data.Models
{
    /// <summary>
    /// An action (discount) applied to a reservation line, with the amount it gave.
    /// </summary>
    public class ReserveringRegelActie : IBusinessEntity
    {
        public int ID { get; set; }
        public int ActieID { get; set; }
        public int ReserveringRegelID { get; set; }
        public decimal? Bedrag { get; set; }
        public virtual ReserveringRegel Parent { get; set; }
    }
}
