/*
 * Models rows for cleaning lists. Schoonmaaklijst and SchoonmaaklijstAccommodaties are List
 * subclasses with no members of their own, so they behave exactly like List<T>.
 * SchoonmaaklijstAccommodatieItem extends the base row with the previous, current and next
 * reservation of the same accommodation. SchoonmaaklijstHotelPlaceholder gathers arrival,
 * departure and current-stay counts, customers and reservations for one accommodation on
 * PlaceholderDate.
 */
using System;
using System.Collections.Generic;
using Garrofen.Data.Models;

namespace Garrofen.Business.Interfaces.Models.Reports
{
    public class SchoonmaaklijstAccommodaties : List<SchoonmaaklijstAccommodatieItem>
    {

    }

    public class Schoonmaaklijst : List<SchoonmaaklijstItem>
    {

    }
    /// <summary>
    /// Adds a last, current and next reservation and two departure times. The inherited Reservering
    /// is a separate property, and this code does not tie it to those three.
    /// </summary>
    public class SchoonmaaklijstAccommodatieItem : SchoonmaaklijstItem
    {
        public DateTime? LaatsteVertek
        {
            get;
            set;
        }

        public DateTime? HuidigeVertrek
        {
            get;
            set;
        }

        public ReserveringPlaceholder LaatsteReservering { get; set; }


        public ReserveringPlaceholder HuidigeReservering { get; set; }

        public ReserveringPlaceholder VolgendeReservering { get; set; }








    }

    public class SchoonmaaklijstItem
    {
        public AccommodatiePlaceholder AccommodatieObject { get; set; }

        public SchoonmaakStatus Status { get; set; }

        public DateTime? Aankomstdatum { get; set; }

        public int? AantalPersonen { get; set; }

        public DateTime? Vertrekdatum { get; set; }

        public string Accommodatie { get; set; }
        public string Klant { get; set; }
        public string Telefoon { get; set; }
        public string Email { get; set; }
        public Garrofen.Business.Interfaces.Models.Reports.ReserveringPlaceholder Reservering { get; set; }
    }

    public class SchoonmaaklijstHotelPlaceholder
    {
        public AccommodatiePlaceholder Accommodatie { get; set; }
        public int AantalAankomst { get; set; }
        public int AantalVertrek { get; set; }
        public int HuidigeBezetting { get; set; }

        public int ResterendeNachten { get; set; }
        /// <summary>
        /// Each ExtrakostenNCount is a decimal paired by number with the KostenPlaceholder of the
        /// same number below, so fractional quantities fit.
        /// </summary>
        public decimal Extrakosten1Count { get; set; }
        public decimal Extrakosten2Count { get; set; }
        public decimal Extrakosten3Count { get; set; }

        public KostenPlaceholder Extrakosten1 { get; set; }
        public KostenPlaceholder Extrakosten2 { get; set; }
        public KostenPlaceholder Extrakosten3 { get; set; }
        public System.DateTime PlaceholderDate { get; set; }

        /// <summary>
        /// Customers and reservations come in three parallel slots (arrival, departure, current)
        /// that the producer fills independently; any of them may be null.
        /// </summary>
        public KlantPlaceholder KlantPlaceholderAankomst { get; set; }
        public KlantPlaceholder KlantPlaceholderVertrek { get; set; }
        public KlantPlaceholder KlantPlaceholderHuidig { get; set; }

        public ReserveringPlaceholder ReserveringPlaceholderAankomst { get; set; }
        public ReserveringPlaceholder ReserveringPlaceholderVertrek { get; set; }
        public ReserveringPlaceholder ReserveringPlaceholderHuidig { get; set; }

        public bool VertrekIsBlocked { get; set; }
        public bool AankomstIsBlocked { get; set; }
        public bool AanwezigIsBlocked { get; set; }


    }
}
