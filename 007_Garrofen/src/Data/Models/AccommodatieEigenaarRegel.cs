/*
 * Records one dated line against an accommodation, holding Inclusief and Exclusief amounts side by
 * side with ProvisiePercentage and BtwPercentage. Nothing in the class derives one amount from
 * another, so code that writes a line must keep PrijsInclusief, PrijsExclusief and BtwPercentage
 * consistent itself.
 */
using Garrofen.Data.Interfaces;
using System;
using System.ComponentModel.DataAnnotations.Schema;
using System.Runtime.Serialization;

namespace Garrofen.Data.Models
{
    public class AccommodatieEigenaarRegel : IBusinessEntity
    {
        public int ID { get; set; }
        public int Accommodatie { get; set; }

        public int? ExtraKosten { get; set; }

        public string Omschrijving { get; set; }
        public decimal ProvisiePercentage { get; set; }
        public decimal ProvisieBedragInclusief { get; set; }
        public decimal ProvisieBedragExclusief { get; set; }
        public decimal BtwPercentage { get; set; }
        public decimal PrijsInclusief { get; set; }
        public decimal PrijsExclusief { get; set; }
        public DateTime Datum { get; set; }
        public int? VerwerktInEindafrekening { get; set; }

        /// <summary>
        /// Initialised has no column, so it is false on every line read from the database; having
        /// no IgnoreDataMember, it is still serialized.
        /// </summary>
        [NotMapped]
        public bool Initialised { get; set; }

        [IgnoreDataMember]
        public virtual Accommodatie Accommodatie1 { get; set; }
    }
}
