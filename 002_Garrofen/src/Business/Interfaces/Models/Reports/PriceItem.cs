/*
 * Serializable price entry for one date, object and group: price, optional single-stay price,
 * minimum and optional maximum stay, and number of nights.
 */
using System;
using System.Runtime.Serialization;

namespace Garrofen.Business.Interfaces.Models.Reports
{
    /// <summary>
    /// Only members marked DataMember are serialized, so a new property needs the attribute as
    /// well.
    /// </summary>
    [DataContract()]
    public class PriceItem
    {
        [DataMember()]
        public int ID { get; set; }
        [DataMember()]
        public int? MaxStay { get; set; }
        [DataMember()]
        public int MinStay { get; set; }
        [DataMember()]
        public DateTime Date { get; set; }
        [DataMember()]
        public decimal Price { get; set; }
        [DataMember()]
        public decimal? SingleStayPrice { get; set; }
        [DataMember()]
        public int ObjectID { get; set; }
        [DataMember()]
        public int GroupID { get; set; }

        [DataMember()]
        public int NumberOfNights { get; set; }
    }
}
