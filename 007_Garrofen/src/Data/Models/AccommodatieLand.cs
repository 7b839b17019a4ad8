/*
 * Holds one accommodation's texts for one language: several descriptions, three title and text
 * pairs, a selling-point line, and search and social media metadata.
 */
using Garrofen.Data.Interfaces;
using System.Runtime.Serialization;

namespace Garrofen.Data.Models
{
    public class AccommodatieLand : IBusinessEntity
    {
        public int ID { get; set; }
        public int Accommodatie { get; set; }
        public int Land { get; set; }
        public string Omschrijving { get; set; }
        public string OnlineOmschrijving { get; set; }
        public string KorteOmschrijving { get; set; }
        public string PrijsOmschrijving { get; set; }
        /// <summary>
        /// Titel1 to Titel3 each pair with the Omschrijving of the same number.
        /// </summary>
        public string Titel1 { get; set; }
        public string Omschrijving1 { get; set; }
        public string Titel2 { get; set; }
        public string Omschrijving2 { get; set; }
        public string Titel3 { get; set; }
        public string Omschrijving3 { get; set; }
        public string USP { get; set; }
        /// <summary>
        /// The search and social media fields are free text, with no length or format checks here.
        /// </summary>
        public string SeoTitle { get; set; }
        public string MetaDescription { get; set; }
        public string MetaKeywords { get; set; }
        public string SocialMediaTitle { get; set; }
        public string SocialMediaDescription { get; set; }

        /// <summary>
        /// Ignored so that serializing the text does not lead back into its accommodation, while
        /// the Taal navigation is still serialized.
        /// </summary>
        [IgnoreDataMember]
        public virtual Accommodatie Accommodatie1 { get; set; }
        public virtual Taal Taal { get; set; }
    }
}
