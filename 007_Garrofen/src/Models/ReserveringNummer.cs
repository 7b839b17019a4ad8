using System.Collections.Generic;
using Garrofen.Data.Models;

namespace Garrofen.Models
{
    /// <summary>
    /// Reservation number record; its insert gives the linked reservations their number.
    /// </summary>
    public class ReserveringNummer
    {
        public ReserveringNummer()
        {
            Reserveringen = new List<Reservering>();
        }

        public int ID { get; set; }
        public virtual ICollection<Reservering> Reserveringen { get; set; }
    }
}
