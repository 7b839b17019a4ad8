using Garrofen.Data.Interfaces;
using System;
using System.Runtime.Serialization;

namespace Garrofen.Data.Models
{
    public class AccommodatieBlokkering : IBusinessEntity, ICreatedOn, ICreatedBy, IDatumtijdLaatstGewijzigd
    {
        public int ID { get; set; }
        public int Accommodatie { get; set; }

        public DateTime? DatumtijdLaatstGewijzigd { get; set; }

        /// <summary>
        /// Vanaf and TotEnMet bound the blocked period; TotEnMet is inclusive by its name, and
        /// MetTijd tells whether the time part counts.
        /// </summary>
        public DateTime Vanaf { get; set; }
        public DateTime TotEnMet { get; set; }

        public DateTime? CreatedOn { get; set; }
        public string CreatedBy { get; set; }
        
        public string Reden { get; set; }
        
        /// <summary>
        /// Marks a blocking that other processes are expected not to replace.
        /// </summary>
        public bool CannotOverwrite { get; set; }

        public bool MetTijd { get; set; }

        /// <summary>
        /// A block that closes the accommodation altogether, as 030's availability of one
        /// accommodation reads it. No stored column holds it, so blocks read from the database
        /// have it false.
        /// </summary>
        [System.ComponentModel.DataAnnotations.Schema.NotMapped]
        public bool Sluit { get; set; }

        [IgnoreDataMember]
        public virtual Accommodatie Accommodatie1 { get; set; }

        public AccommodatieBlokkering()
        {
        }
    }
}
