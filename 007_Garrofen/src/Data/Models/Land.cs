using Garrofen.Data.Interfaces;
using System;
using System.Collections.Generic;

namespace Garrofen.Data.Models
{
    /// <summary>
    /// Data record for a country; ToString returns Landnaam, so a null name shows as null wherever
    /// the record is displayed.
    /// </summary>
    public class Land : IBusinessEntity
    {
        /// <summary>
        /// ID of the Netherlands row; code comparing Land.ID against this relies on that row
        /// keeping ID 1.
        /// </summary>
        public const Int32 NEDERLAND = 1;

        /// <summary>
        /// Constructor
        /// </summary>
        public Land()
        {
            // Maak een standaard lijst aan bij het aanmaken van een nieuw record
            this.Klant = new List<Klant>();
            // Collections start empty rather than null, so callers can add or enumerate without a
            // null check on a new record.
            this.Reiziger = new List<ReserveringReiziger>();
            this.LandOmschrijving = new List<LandOmschrijving>();
        }
        #region Properties
        /// <summary>
        /// Database Index Field
        /// </summary>
        public int? ParkID { get; set; }
        public string ExternID { get; set; }
        public Int32 ID { get; set; }
        /// <summary>
        /// Database Field Wrapper voor Landcode
        /// </summary>
        public String Landcode { get; set; }
        public String LandcodeTweeLetterig { get; set; }
        public String LandcodeVeltetro { get; set; }
        public String LandLocale { get; set; }
        public String Vrijveld { get; set; }
        /// <summary>
        /// Database Field Landnaam
        /// </summary>
        public String Landnaam { get; set; }

        public int? TaalID { get; set; }

        /// <summary>
        /// This property contains a set of <see cref="Klant"/>
        /// related to the current instance of <see cref="Land"/>.
        /// </summary>
        [System.Runtime.Serialization.IgnoreDataMember]
        public virtual IList<Klant> Klant { get; set; }
        /// <summary>
        /// Excluded from data-contract serialization, unlike LandOmschrijving, so serialized
        /// countries carry descriptions but not their customers or travellers.
        /// </summary>
        [System.Runtime.Serialization.IgnoreDataMember]
        public virtual IList<ReserveringReiziger> Reiziger { get; set; }
        public virtual IList<LandOmschrijving> LandOmschrijving { get; set; }
        #endregion

        public override string ToString()
        {
            return Landnaam;
        }
    }
}
