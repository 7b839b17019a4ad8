/*
 * Serializable line tied to a reservation by ReservationId. It has the same amount, price, tax and
 * period fields as ReservationLine but no rateplan, arrangement or sublines.
 */
using System;
using System.Runtime.Serialization;

namespace Garrofen.OTA.Classes.Definitions
{
    [DataContract]
    public class InformationalLine
    {
        [DataMember]
        public int ID { get; set; }


        /// <summary>
        /// ExtraCost is an int, not a decimal like the money fields below.
        /// </summary>
        [DataMember]
        public int? ExtraCost { get; set; }


        [DataMember]
        public string Description { get; set; }


        [DataMember]
        public decimal? Amount { get; set; }


        [DataMember]
        public decimal? NumberOfNights { get; set; }


        [DataMember]
        public decimal? UnitPrice { get; set; }


        [DataMember]
        public decimal? Discount { get; set; }


        /// <summary>
        /// Tax and both prices are non-nullable and read 0 when unset, while amount, nights, unit
        /// price and discount stay null.
        /// </summary>
        [DataMember]
        public decimal Tax { get; set; }


        [DataMember]
        public decimal PriceInclusive { get; set; }


        [DataMember]
        public decimal PriceExlusive { get; set; }


        [DataMember]
        public int RowNumber { get; set; }


        [DataMember]
        public bool AutoLine { get; set; }


        [DataMember]
        public bool Lock { get; set; }


        [DataMember]
        public DateTime? Date { get; set; }


        [DataMember]
        public DateTime? From { get; set; }


        [DataMember]
        public DateTime? Until { get; set; }


        [DataMember]
        public int PercentageID { get; set; }


        [DataMember]
        public bool HideOnPrint { get; set; }


        /// <summary>
        /// Defaults to Tekst, value 0, when not set.
        /// </summary>
        [DataMember]
        public LineType LineType { get; set; }

        [DataMember]
        public int ReservationId { get; set; }
    }
}
