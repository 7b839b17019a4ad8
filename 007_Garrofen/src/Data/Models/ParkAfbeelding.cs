/*
 * An image attached to a park through ParkID, with an ExternalID beside it. The image bytes and
 * the Park back-reference are excluded from serialization, and the remaining fields are carried
 * along.
 */
using Garrofen.Data.Interfaces;
using System.Runtime.Serialization;

namespace Garrofen.Data.Models
{
    public class ParkAfbeelding : IBusinessEntity 
    {
        public int ID { get; set; }
        public int ParkID { get; set; }
        public string ExternalID { get; set; }
        [IgnoreDataMember]
        public byte[] Afbeelding { get; set; }

        public string Naam { get; set; }
        public string Beschrijving { get; set; }
        public int OrderNumber { get; set; }

        [IgnoreDataMember]
        public virtual Park Park { get; set; }
    }
}
