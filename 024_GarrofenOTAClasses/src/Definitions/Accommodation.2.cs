/*
 * Declares serializable data contracts for costs, countries and per-language descriptions, plus
 * two response types that derive from BaseResponse and add no members. Cost and Country each hold
 * a list of ItemDescription entries, and each entry pairs a LanguageId with a short and a long
 * text. Only members marked DataMember are part of the serialized contract. The list properties
 * start out null because these classes never create them.
 */
namespace Garrofen.OTA.Classes.Definitions
{
    using System.Collections.Generic;
    using System.Runtime.Serialization;
    using Messaging;

    /// <summary>
    /// Cost mixes value-typed members with nullable ones. Value types such as Percentage, Obligated
    /// and rowNumber serialize as 0 or false when never set. Nullable members such as Xdays,
    /// LedgerCode, MaxAmount and AmountCorrection can be absent.
    /// </summary>
    [DataContract]
    public class Cost
    {
        [DataMember]
        public string Name { get; set; }
        [DataMember]
        public string Id { get; set; }
        [DataMember]
        public decimal Percentage { get; set; }
        [DataMember]
        public string Unit { get; set; }
        [DataMember]
        public decimal PriceIncludingTax { get; set; }
        [DataMember]
        public bool Obligated { get; set; }
        [DataMember]
        public PriceType PriceType { get; set; }
        [DataMember]
        public int? Xdays { get; set; }
        [DataMember]
        public string Memo { get; set; }
        [DataMember]
        public bool RefundByCancellation { get; set; }
        [DataMember]
        public bool CancelByPercentage { get; set; }
        [DataMember]
        public bool OnlineAvailable { get; set; }
        [DataMember]
        public int? LedgerCode { get; set; }
        [DataMember]
        public string SpecificationCode { get; set; }
        /// <summary>
        /// HasMaxPrice and MaxPrice are separate members. MaxPrice is a non-nullable decimal, so
        /// its default of 0 alone does not show whether a maximum was set. HasMinPrice and MinPrice
        /// follow the same pattern.
        /// </summary>
        [DataMember]
        public bool HasMaxPrice { get; set; }
        [DataMember]
        public decimal MaxPrice { get; set; }
        [DataMember]
        public PriceType MaxPriceType { get; set; }
        [DataMember]
        public bool OwnerRevenue { get; set; }
        [DataMember]
        public bool HasMinPrice { get; set; }
        [DataMember]
        public decimal MinPrice { get; set; }
        [DataMember]
        public PriceType MinPriceType { get; set; }
        [DataMember]
        public int? MaxAmount { get; set; }
        /// <summary>
        /// IsDeleted is a nullable DateTime rather than a bool, so readers test HasValue instead of
        /// comparing it to true.
        /// </summary>
        [DataMember]
        public System.DateTime? IsDeleted { get; set; }
        [DataMember]
        public bool InRentForPercentage { get; set; }
        [DataMember]
        public bool InRentForPercentageInclusiveTax { get; set; }
        [DataMember]
        public bool FromuntilDate { get; set; }
        [DataMember]
        public int rowNumber { get; set; }
        [DataMember]
        public decimal? Stock { get; set; }
        [DataMember]
        public int CostTypeTD { get; set; }
        [DataMember]
        public IncludingRentType IncludingRentType { get; set; }
        [DataMember]
        public string Group { get; set; }
        [DataMember]
        public bool CalculateProvision { get; set; }
        [DataMember]
        public bool CalculateTouroperatorCosts { get; set; }
        [DataMember]
        public string ChannelId { get; set; }
        [DataMember]
        public decimal DiscountForOwners { get; set; }
        [DataMember]
        public int? AmountCorrection { get; set; }
        [DataMember]
        public List<ItemDescription> Descriptions { get; set; }
        /// <summary>
        /// CostsPrice is null until assigned, like Descriptions, so callers check for null before
        /// iterating.
        /// </summary>
        [DataMember]
        public List<CostPrice> CostsPrice { get; set; }
    }

    /// <summary>
    /// Adds no members, so its whole contract comes from BaseResponse.
    /// </summary>
    [DataContract]
    public class CostsResponse : BaseResponse
    {
    }

    /// <summary>
    /// Adds no members, so its whole contract comes from BaseResponse.
    /// </summary>
    [DataContract]
    public class CountriesResponse : BaseResponse
    {        
    }
            

    [DataContract]
    public class Country
    {
        [DataMember]
        public string Name { get; set; }
        [DataMember]
        public string Id { get; set; }
        [DataMember]
        public string CountryCode { get; set; }
        [DataMember]
        public string CountryCodeShort { get; set; }
        [DataMember]
        public string CountryLocale { get; set; }
        [DataMember]
        public string Freefield { get; set; }
        [DataMember]
        public List<ItemDescription> Descriptions { get; set; }
    }

    /// <summary>
    /// Base type for GroupDescription and FeatureDescription, which inherit these three members
    /// unchanged.
    /// </summary>
    [DataContract]
    public class ItemDescription
    {
        [DataMember]
        public string Description { get; set; }
        [DataMember]
        public string DescriptionLong { get; set; }
        [DataMember]
        public string LanguageId { get; set; }
    }
}
