/*
 * Entity for bed entries of one accommodation, optionally tied to a room, with a bed type, a count
 * and five independent suitability flags.
 */
using Garrofen.Data.Interfaces;
using System.Reflection.Emit;
using System.Runtime.Serialization;

namespace Garrofen.Data.Models
{
    public class SleepPlace : IBusinessEntity
    {
        public int ID { get; set; }
        public int AccommodatieID { get; set; }
        /// <summary>
        /// Null when no room is set for the entry.
        /// </summary>
        public int? AccommodationRoomID { get; set; }
        public BedType BedType { get; set; }
        public int BedNumber { get; set; } // the number of beds

        public bool SuitedForSenior { get; set; }
        public bool SuitedForAdult { get; set; }
        public bool SuitedForChild { get; set; }
        public bool SuitedForYouth { get; set; }
        public bool SuitedForBaby { get; set; }

        [IgnoreDataMember]

        public virtual Accommodatie Accommodatie { get; set; }
    }
}
