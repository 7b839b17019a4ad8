/*
 * Holds one language record with its Omschrijving and Code, plus collections of the related rows
 * that point to it; its serialized form carries only ParkID, ExternID, ID, Omschrijving and Code.
 */
using Garrofen.Data.Interfaces;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Data.Models
{
    public class Taal : IBusinessEntity
    {
        /// <summary>
        /// Displays as Omschrijving, so a language with no description yields null.
        /// </summary>
        public override string ToString()
        {
            return Omschrijving;
        }

        /// <summary>
        /// Starts eleven collections empty so a new language can take Add calls at once.
        /// </summary>
        public Taal()
        {
            AccommodatieLand = new List<AccommodatieLand>();
            ActieOmschrijving = new List<ActieOmschrijving>();
            EmailTemplates = new List<EmailTemplate>();
            ExtraKostenLand = new List<ExtraKostenLand>();
            KenmerkOmschrijving = new List<KenmerkOmschrijving>();
            Klants = new List<Klant>();
            LandOmschrijving = new List<LandOmschrijving>();
            PrijsOmschrijving = new List<PrijsOmschrijving>();
            LayoutBriefTalen = new List<LayoutBriefTaal>();
            ReserveringLayoutTalen = new List<ReserveringLayoutTaal>();
            GroepOmschrijvingen = new List<ReserveringGroepOmschrijving>();
        }

        public int? ParkID { get; set; }

        public string ExternID { get; set; }

        public int ID { get; set; }

        public string Omschrijving { get; set; }

        public string Code { get; set; }

        /// <summary>
        /// Rows such as PrijsOmschrijving point back to their Taal, so ignoring these lists keeps
        /// serialization from looping between a language and its rows.
        /// </summary>
        [IgnoreDataMember]
        public virtual ICollection<AccommodatieLand> AccommodatieLand { get; set; }
        [IgnoreDataMember]
        public virtual ICollection<ActieOmschrijving> ActieOmschrijving { get; set; }
        [IgnoreDataMember]
        public virtual ICollection<EmailTemplate> EmailTemplates { get; set; }
        [IgnoreDataMember]
        public virtual ICollection<ExtraKostenLand> ExtraKostenLand { get; set; }
        [IgnoreDataMember]
        public virtual ICollection<KenmerkOmschrijving> KenmerkOmschrijving { get; set; }
        [IgnoreDataMember]
        public virtual ICollection<Klant> Klants { get; set; }
        [IgnoreDataMember]
        public virtual ICollection<LandOmschrijving> LandOmschrijving { get; set; }
        [IgnoreDataMember]
        public virtual ICollection<PrijsOmschrijving> PrijsOmschrijving { get; set; }
        [IgnoreDataMember]
        public virtual ICollection<ReserveringGroepOmschrijving> GroepOmschrijvingen { get; set; }

        /// <summary>
        /// Not assigned by the constructor, so it is null on an instance made with new until
        /// something sets it.
        /// </summary>
        [IgnoreDataMember]
        public virtual ICollection<ArrangementLand> ArrangementLands { get; set; }

        [IgnoreDataMember]
        public virtual ICollection<LayoutBriefTaal> LayoutBriefTalen { get; set; }

        [IgnoreDataMember]
        public virtual ICollection<ReserveringLayoutTaal> ReserveringLayoutTalen { get; set; }
    }
}
