/*
 * Serializable booked line of a reservation that points at a rateplan, accommodation, arrangement
 * or cost. It also holds action links, nested sublines and its own price fields. ParentID and
 * SubLines both relate a line to other lines. The constructor gives every new line empty
 * collections.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.OTA.Classes.Definitions
{
    [DataContract]
    public class ReservationLine
    {

        [DataMember]
        public int? RateplanId { get; set; }

        [DataMember]
        public int? AccommodationId { get; set; }

        [DataMember]
        public int? ArrangementId { get; set; }

        [DataMember]
        public int? CostId { get; set; }

        /// <summary>
        /// ActionIds holds bare action numbers, while Actions holds ReservationLineAction records
        /// that link an action to a line.
        /// </summary>
        [DataMember]
        public List<int> ActionIds { get; set; }

        [DataMember]
        public List<ReservationLineAction> Actions { get; set; }

        /// <summary>
        /// The initializer and the constructor both assign an empty list. A serializer that skips
        /// constructors and initializers, as DataContractSerializer does, leaves any list missing
        /// from the payload null.
        /// </summary>
        [DataMember]
        public List<ReservationLine> SubLines { get; set; } = new List<ReservationLine>();


        /// <summary>
        /// Percentage is a non-nullable decimal paired with PercentageID further down; both read 0
        /// when unset.
        /// </summary>
        [DataMember]
        public decimal Percentage { get; set; }


        [DataMember]
        public int? ProcessedInEndInvoice { get; set; }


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
        public int? ArrangementAccommodationID { get; set; }


        [DataMember]
        public bool Lock { get; set; }


        [DataMember]
        public string Calculation { get; set; }


        [DataMember]
        public DateTime? Date { get; set; }


        [DataMember]
        public DateTime? From { get; set; }


        [DataMember]
        public DateTime? Until { get; set; }


        [DataMember]
        public bool HideOnPrint { get; set; }


        /// <summary>
        /// Defaults to Tekst, value 0, when not set.
        /// </summary>
        [DataMember]
        public LineType LineType { get; set; }


        [DataMember]
        public int ID { get; set; }


        [DataMember]
        public int PercentageID { get; set; }


        [DataMember]
        public int ReservationId { get; set; }


        [DataMember]
        public int? ParentID { get; set; }

        /// <summary>
        /// Typed as IEnumerable&lt;int&gt; but filled with a List&lt;int&gt; by the constructor.
        /// </summary>
        [DataMember]
        public IEnumerable<int> PossibleRateplanIds { get; set; }

        public ReservationLine()
        {
            ActionIds = new List<int>();
            Actions = new List<ReservationLineAction>();
            SubLines = new List<ReservationLine>();
            PossibleRateplanIds = new List<int>();
        }
    }

    /// <summary>
    /// Joins an action to a line through ReservationLineId, with Id as its own number.
    /// </summary>
    [DataContract]
    public class ReservationLineAction
    {
        [DataMember]
        public int Id { get; set; }

        [DataMember]
        public int ActionId { get; set; }

        [DataMember]
        public int ReservationLineId { get; set; }
    }
}
