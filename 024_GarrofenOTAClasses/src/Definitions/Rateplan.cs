/*
 * Declares Rateplan, a serializable rate plan valid from From to Until. It carries prepayment and
 * payment terms, price additions per occupancy, per-weekday minimum and maximum stays, and a list
 * of RateplanDescription entries. Most rule members are Nullable, so an unset rule is null rather
 * than 0. The class has no logic, so nothing here checks that From precedes Until.
 */
namespace Garrofen.OTA.Classes.Definitions
{
    using System;
    using System.Collections.Generic;
    using System.Runtime.Serialization;

    [DataContract]
    public class Rateplan
    {
        [DataMember]
        public string Name { get; set; }
        [DataMember]
        public string Id { get; set; }
        /// <summary>
        /// IsDeleted and LastChanged are nullable DateTimes, so readers test HasValue rather than a
        /// flag.
        /// </summary>
        [DataMember]
        public Nullable<System.DateTime> IsDeleted { get; set; }
        [DataMember]
        public Nullable<System.DateTime> LastChanged { get; set; }
        /// <summary>
        /// From and Until are non-nullable. If never set, both hold DateTime.MinValue, so an unset
        /// range cannot be told apart from one that starts at that value.
        /// </summary>
        [DataMember]
        public System.DateTime From { get; set; }
        [DataMember]
        public System.DateTime Until { get; set; }
        [DataMember]
        public bool CanCombine { get; set; }
        [DataMember]
        public Nullable<int> PrePaymentDaysBefore { get; set; }
        [DataMember]
        public Nullable<decimal> PrePaymentPercentage { get; set; }
        [DataMember]
        public Nullable<int> PrePaymentBeforeOrAfter { get; set; }
        [DataMember]
        public Nullable<int> PrePaymentDateKind { get; set; }
        [DataMember]
        public Nullable<int> PaymentDays { get; set; }
        [DataMember]
        public Nullable<int> PaymentBeforeOrAfter { get; set; }
        [DataMember]
        public Nullable<int> PaymentDateKind { get; set; }
        /// <summary>
        /// Addition is the only non-nullable addition, so it serializes as 0 when unset.
        /// AdditionSingle through AdditionExtraSenior can be null.
        /// </summary>
        [DataMember]
        public decimal Addition { get; set; }
        [DataMember]
        public Nullable<decimal> AdditionSingle { get; set; }
        [DataMember]
        public Nullable<decimal> AdditionTriple { get; set; }
        [DataMember]
        public Nullable<decimal> AdditionQuad { get; set; }
        [DataMember]
        public Nullable<decimal> AdditionExtraPerson { get; set; }
        [DataMember]
        public Nullable<decimal> AdditionExtraChild { get; set; }
        [DataMember]
        public Nullable<decimal> AdditionExtraSenior { get; set; }
        /// <summary>
        /// Minimum stay per weekday, Mo through Su. Each is nullable, so one day can have no rule
        /// while others do.
        /// </summary>
        [DataMember]
        public Nullable<int> MinStayMo { get; set; }
        [DataMember]
        public Nullable<int> MinStayTu { get; set; }
        [DataMember]
        public Nullable<int> MinStayWe { get; set; }
        [DataMember]
        public Nullable<int> MinStayTh { get; set; }
        [DataMember]
        public Nullable<int> MinStayFr { get; set; }
        [DataMember]
        public Nullable<int> MinStaySa { get; set; }
        [DataMember]
        public Nullable<int> MinStaySu { get; set; }
        /// <summary>
        /// Maximum stay per weekday, with the same Mo to Su layout and nullability as the MinStay
        /// members.
        /// </summary>
        [DataMember]
        public Nullable<int> MaxStayMo { get; set; }
        [DataMember]
        public Nullable<int> MaxStayTu { get; set; }
        [DataMember]
        public Nullable<int> MaxStayWe { get; set; }
        [DataMember]
        public Nullable<int> MaxStayTh { get; set; }
        [DataMember]
        public Nullable<int> MaxStayFr { get; set; }
        [DataMember]
        public Nullable<int> MaxStaySa { get; set; }
        [DataMember]
        public Nullable<int> MaxStaySu { get; set; }
        /// <summary>
        /// ArrivalDays, DepartureDays and ActiveDays are nullable ints, so each can be left unset.
        /// </summary>
        [DataMember]
        public Nullable<int> ArrivalDays { get; set; }
        [DataMember]
        public Nullable<int> DepartureDays { get; set; }
        [DataMember]
        public Nullable<int> ActiveDays { get; set; }
        [DataMember]
        public bool IsPercentage { get; set; }
        [DataMember]
        public string ChannelManagerCode { get; set; }
        [DataMember]
        public bool AvailableOwnWebsite { get; set; }

        /// <summary>
        /// Null until assigned, so callers check for null before iterating.
        /// </summary>
        [DataMember]
        public List<RateplanDescription> RateplanDescriptions { get; set; }
    }
}
