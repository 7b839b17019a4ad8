/*
 * Links one extra cost to one accommodation by integer keys, with an optional ledger key and an
 * optional condition.
 */
using Garrofen.Data.Interfaces;
using System.Runtime.Serialization;

namespace Garrofen.Data.Models
{
    public class AccommodatieKosten : IBusinessEntity
    {
        public int ID { get; set; }
        public int Accommodatie { get; set; }
        public int ExtraKosten { get; set; }
        public int? Grootboek { get; set; }
        /// <summary>
        /// Conditie is a plain flag, and its three companion fields are nullable, so a row can
        /// carry the flag without any of them.
        /// </summary>
        public bool Conditie { get; set; }
        public int? ConditieVeld { get; set; }
        public int? ConditieType { get; set; }
        public decimal? ConditieWaarde { get; set; }
        /// <summary>
        /// Only the accommodation navigation is ignored, so serializing this row still includes its
        /// ExtraKosten1.
        /// </summary>
        [IgnoreDataMember]
        public virtual Accommodatie Accommodatie1 { get; set; }
        public virtual ExtraKosten ExtraKosten1 { get; set; }
    }
}
