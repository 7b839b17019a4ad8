using System;
using Garrofen.Data.Interfaces;

namespace Garrofen.Data.Models
{
    /// <summary>
    /// A holiday period (Vanaf up to and including TotEnMet) in one country.
    /// </summary>
    public class Vakantie : IBusinessEntity
    {
        public int ID { get; set; }
        public string Omschrijving { get; set; }
        public DateTime Vanaf { get; set; }
        public DateTime TotEnMet { get; set; }
        public int LandId { get; set; }
    }
}
