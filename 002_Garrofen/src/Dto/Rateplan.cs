/*
 * Data-contract shape for a rate plan: an arrival window, an Amount paired with an IsPercentage
 * flag, policy and meal kinds, a minimum number of nights booked ahead, prepayment and
 * rest-payment terms, image URLs in several variants, and per-language texts in RateplanText. It
 * only carries values, and no member is computed or validated.
 */
using Garrofen.Data.Models;
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    [DataContract]
    public class Rateplan
    {
        [DataMember]
        public int Id { get; set; }
        [DataMember]
        public string Name { get; set; }
        [DataMember]
        public DateTime FromArrivalDate { get; set; }
        [DataMember]
        public DateTime UntilArrivalDate { get; set; }
        [DataMember]
        public string ImageUrl { get; set; }
        [DataMember]
        public string ImageUrlSmall { get; set; }
        [DataMember]
        public string ImageUrlLarge { get; set; }
        /// <summary>
        /// The class pairs this flag with Amount but applies neither; the code that uses them
        /// decides how they combine.
        /// </summary>
        [DataMember]
        public bool IsPercentage { get; set; }
        [DataMember]
        public decimal Amount { get; set; }
        /// <summary>
        /// No constructor creates this list, so it stays null until a caller or the serializer
        /// assigns it.
        /// </summary>
        [DataMember]
        public List<RateplanText> Texts { get; set; }
        [DataMember]
        public string ImageUrl1400 { get; set; }
        [DataMember]
        public string ImageUrl800 { get; set; }
        [DataMember]
        public string ImageUrl200 { get; set; }
        [DataMember]
        public PolicyType PolicyType { get; set; }
        [DataMember]
        public MealType MealType { get; set; }
        [DataMember]
        public int MinBookNightsBefore { get; set; }

        [DataMember]
        public string ChannelManagerCode { get; set; }
        /// <summary>
        /// The prepayment and rest-payment groups use nullable types, so each part can be left
        /// unset on its own; nothing here requires a group to be filled in all together.
        /// </summary>
        [DataMember]
        public decimal? PrePaymentPercentage { get; set; }
        [DataMember]
        public PayDateKind? PrePaymentDateKind { get; set; }
        [DataMember]
        public int? PrePaymentDays { get; set; }
        [DataMember]
        public PayBeforeAfter? PrePaymentBeforeAfter { get; set; }
        [DataMember]
        public PayDateKind? RestPaymentDateKind { get; set; }
        [DataMember]
        public int? RestPaymentDays { get; set; }
        [DataMember]
        public PayBeforeAfter? RestPaymentBeforeAfter { get; set; }
        [DataMember]
        public string ImageUrlWebp2000 { get; set; }
        [DataMember]
        public string ImageUrlWebp1400 { get; set; }
        [DataMember]
        public string ImageUrlWebp800 { get; set; }
        [DataMember]
        public string ImageUrlWebp400 { get; set; }
        [DataMember]
        public string ImageUrlWebp200 { get; set; }
    }

    /// <summary>
    /// One translation of a rate plan's name and description, tied to the plan through RateplanId
    /// and to a language through LanguageId.
    /// </summary>
    [DataContract]
    public class RateplanText
    {
        [DataMember]
        public int LanguageId { get; set; }
        [DataMember]
        public string Description { get; set; }
        [DataMember]
        public string Name { get; set; }
        [DataMember]
        public int RateplanId { get; set; }
    }
}
