/*
 * Holds one park's texts for one language, keyed by ParkId and TaalId: resort name and location,
 * descriptions, and booking info.
 */
using Garrofen.Data.Interfaces;
using System.Runtime.Serialization;

namespace Garrofen.Data.Models
{
    public class ParkLand : IBusinessEntity
    {
        public int ID { get; set; }
        public int ParkId { get; set; }
        public int TaalId { get; set; }
        public string ResortName { get; set; }
        public string ResortLocation { get; set; }
        public string Omschrijving { get; set; }
        public string OnlineOmschrijving { get; set; }
        public string BoekingsInfo { get; set; }
        public string KorteOmschrijving { get; set; }

        /// <summary>
        /// Ignored so that serializing the text does not walk back into the park, while Taal is
        /// still serialized.
        /// </summary>
        [IgnoreDataMember]
        public virtual Park Park { get; set; }
        public virtual Taal Taal { get; set; }
    }
}
