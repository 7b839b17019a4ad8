/*
 * Serializable flag saying whether a rate plan is closed on one date for one object and group; a
 * new property needs DataMember to be serialized.
 */
using System;
using System.Runtime.Serialization;

namespace Garrofen.Business.Interfaces.Models.Reports
{
    [DataContract()]
    public class RateplanClosedItem
    {
        [DataMember()]
        public int RateplanID { get; set; }
        [DataMember()]
        public int ObjectID { get; set; }
        [DataMember()]
        public int GroupID { get; set; }
        [DataMember()]
        public DateTime ClosedDate { get; set; }
        [DataMember()]
        public bool IsClosed { get; set; }
    }
}
