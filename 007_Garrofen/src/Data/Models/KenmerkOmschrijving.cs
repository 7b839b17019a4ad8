/*
 * Entity holding one description and group text per Land for the Kenmerk row whose ID is stored in
 * Kenmerk; the Kenmerk1 navigation is left out of serialization.
 */
using Garrofen.Data.Interfaces;
using System.Runtime.Serialization;

namespace Garrofen.Data.Models
{
    public class KenmerkOmschrijving : IBusinessEntity
    {
        public int ID { get; set; }
        public int Kenmerk { get; set; }
        public int Land { get; set; }
        public string Omschrijving { get; set; }
        public string Groep { get; set; }

        [IgnoreDataMember]
        public virtual Kenmerk Kenmerk1 { get; set; }
        public virtual Taal Taal { get; set; }
    }
}
