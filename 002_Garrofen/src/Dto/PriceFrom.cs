/*
 * One dated price entry that starts at From; Until is nullable, so an entry may have no end date.
 */
using System;
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    [DataContract]
    public class PriceFrom
    {
        [DataMember]
        public DateTime From { get; set; }
        [DataMember]
        public DateTime? Until { get; set; }
        [DataMember]
        public bool TakePriceIfIntersects { get; set; }
        [DataMember]
        public decimal Price { get; set; }
    }
}
