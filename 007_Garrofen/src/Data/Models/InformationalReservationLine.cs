using System;
using Garrofen.Data.Interfaces;

namespace Garrofen.Data.Models
{
    /// <summary>
    /// A line shown on a reservation for information only: same shape as a reservation line, but
    /// kept apart from the lines that make up the price.
    /// </summary>
    public class InformationalReservationLine : IBusinessEntity
    {
        public int ID { get; set; }
        public int? Extrakosten { get; set; }
        public string Omschrijving { get; set; }
        public decimal? Aantal { get; set; }
        public decimal? AantalNachten { get; set; }
        public decimal? EenheidPrijs { get; set; }
        public decimal? Korting { get; set; }
        public decimal Btw { get; set; }
        public decimal PrijsInclusief { get; set; }
        public decimal PrijsExclusief { get; set; }
        public int Reservering { get; set; }
        public int Regelnummer { get; set; }
        public bool Autoregel { get; set; }
        public int Percentage { get; set; }
        public DateTime? Datum { get; set; }
        public DateTime? KostenVanaf { get; set; }
        public DateTime? KostenTotEnMet { get; set; }
        public RegelSoort RegelSoort { get; set; }
        public bool HideOnPrint { get; set; }
        public bool Lock { get; set; }

        public virtual BtwPercentage BtwPercentage { get; set; }
        public virtual ExtraKosten ExtraKosten1 { get; set; }
        public virtual Reservering Reservering1 { get; set; }
    }
}
