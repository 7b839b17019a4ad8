using Garrofen.Data.Models;

namespace Garrofen.Models
{
    /// <summary>
    /// A price part that went into a reservation's price (SoortID is the ID of the action or discount used).
    /// </summary>
    public class UsedPricePart
    {
        public int ID { get; set; }
        public int ReserveringID { get; set; }
        public int SoortID { get; set; }
        public string Omschrijving { get; set; }
        public decimal Bedrag { get; set; }
        public virtual Reservering Reservering { get; set; }
    }
}
