/*
 * Entity for one language's texts of an extra cost item, keyed by the integer Land and ExtraKosten
 * columns, plus a channel manager code.
 */
using System.Runtime.Serialization;
using Garrofen.Data.Interfaces;

namespace Garrofen.Data.Models
{
    public class ExtraKostenLand : IBusinessEntity
    {
        public int ID { get; set; }
        public int Land { get; set; }
        public string Omschrijving { get; set; }
        public string Beschrijving { get; set; }
        public int ExtraKosten { get; set; }

        public string ChannelManagerCode { get; set; }

        /// <summary>
        /// Ignoring the back-reference stops serialization of an ExtraKosten from looping back into
        /// it through its language rows.
        /// </summary>
        [IgnoreDataMember]
        public virtual ExtraKosten ExtraKosten1 { get; set; }
        [IgnoreDataMember]
        public virtual Taal Taal { get; set; }
        
    }
}
