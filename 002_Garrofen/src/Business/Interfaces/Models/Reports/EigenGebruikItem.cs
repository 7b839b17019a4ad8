/*
 * One stay row: arrival and departure dates, the linked reservation, and customer and
 * accommodation labels.
 */
using System;

namespace Garrofen.Business.Interfaces.Models.Reports
{
    public class EigenGebruikItem
    {
        public DateTime Aankomstdatum { get; set; }
        public int AantalNachten
        {
            get
            {
                // Uses only the date parts: arriving on the 3rd at 22:00 and leaving on the 5th at
                // 08:00 gives 2, and a departure before arrival gives a negative count.
                return Convert.ToInt32((Vertrekdatum.Date - Aankomstdatum.Date).Days);
            }
        }
        public DateTime Vertrekdatum { get; set; }

        public ReserveringPlaceholder Reservering { get; set; }

        public string Klantnaam { get; set; }
        public string KlantCode { get; set; }
        public string AccommodatieOmschrijving { get; set; }
        public string Accommodatie { get; set; }
    }
}
