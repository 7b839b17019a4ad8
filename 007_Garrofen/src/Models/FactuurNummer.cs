using System.Collections.Generic;
using Garrofen.Data.Models;

namespace Garrofen.Models
{
    /// <summary>
    /// Invoice number record. Inserting one fires the database trigger that takes the next
    /// invoice number from Instelling and writes it to InvoiceNumber and to the linked reservations.
    /// </summary>
    public class FactuurNummer
    {
        public FactuurNummer()
        {
            Reserveringen = new List<Reservering>();
        }

        public int ID { get; set; }
        public int? InvoiceNumber { get; set; }
        public virtual ICollection<Reservering> Reserveringen { get; set; }
    }
}
