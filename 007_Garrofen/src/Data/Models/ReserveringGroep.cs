/*
 * Describes a named group of accommodations with a sort number, an IsObject flag and twenty-four
 * monthly target amounts: twelve for January to December and twelve more ending in Next. The
 * constructor starts the accommodation and description collections empty so a new group can be
 * filled without null checks. ToString returns Naam, so lists and drop-downs show the group by
 * name.
 */
using Garrofen.Data.Interfaces;
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations.Schema;


namespace Garrofen.Data.Models
{
    public class ReserveringGroep : IBusinessEntity
    {
        public override string ToString()
        {
            return Naam;
        }

        /// <summary>
        /// Constructor 
        /// </summary>
        public ReserveringGroep()
        {
            this.Accommodatie = new List<Accommodatie>();
            this.Omschrijvingen = new List<ReserveringGroepOmschrijving>();
        }
        public int? ParkID { get; set; }
        public string ExternID { get; set; }
        public Int32 ID { get; set; }
        public String Naam { get; set; }
        public Boolean IsObject { get; set; }
        public int SortNumber { get; set; }
        /// <summary>
        /// Targets are plain decimals that start at 0; nothing in this class sums or checks them.
        /// </summary>
        public Decimal TargetJan { get; set; }
        public Decimal TargetFeb { get; set; }
        public Decimal TargetMrt { get; set; }
        public Decimal TargetApr { get; set; }
        public Decimal TargetMei { get; set; }
        public Decimal TargetJun { get; set; }
        public Decimal TargetJul { get; set; }
        public Decimal TargetAug { get; set; }
        public Decimal TargetSep { get; set; }
        public Decimal TargetOkt { get; set; }
        public Decimal TargetNov { get; set; }
        public Decimal TargetDec { get; set; }
        public Decimal TargetJanNext { get; set; }
        public Decimal TargetFebNext { get; set; }
        public Decimal TargetMrtNext { get; set; }
        public Decimal TargetAprNext { get; set; }
        public Decimal TargetMeiNext { get; set; }
        public Decimal TargetJunNext { get; set; }
        public Decimal TargetJulNext { get; set; }
        public Decimal TargetAugNext { get; set; }
        public Decimal TargetSepNext { get; set; }
        public Decimal TargetOktNext { get; set; }
        public Decimal TargetNovNext { get; set; }
        public Decimal TargetDecNext { get; set; }
        public virtual ICollection<Accommodatie> Accommodatie { get; set; }
        public virtual IList<ReserveringGroepOmschrijving> Omschrijvingen { get; set; }
        /// <summary>
        /// Held in memory only and not stored with the group.
        /// </summary>
        [NotMapped]
        public String ApiKey { get; set; }
        public String ConnectedGroupsForMyEnvironment { get; set; }
    }
}
