/*
 * Describes a price definition: a base price with optional per-weekday prices, minimum stays
 * overall and per weekday, arrival and departure days, names per language through PriceText, and a
 * list of From and Until periods.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    [DataContract]
    public class PriceDefinitionPeriods
    {
        [DataMember]
        public DateTime From { get; set; }

        [DataMember]
        public DateTime Until { get; set; }
    }

    [DataContract]
    public class PriceDefinition
    {
        /// <summary>
        /// The empty constructor leaves Texts and Periods null until they are assigned.
        /// </summary>
        public PriceDefinition()
        {
        }

		[DataMember]
		public int Id { get; set; }
		
		[DataMember]
        public string Name { get; set; }
        
        [DataMember]
        public DateTime From { get; set; }
        
        [DataMember]
        public DateTime Until { get; set; }
        
        [DataMember]
        public decimal Price { get; set; }
        
        /// <summary>
        /// Weekday prices are nullable, so a day can have no price of its own, while Price always
        /// has a value.
        /// </summary>
        [DataMember]
        public decimal? PriceMon { get; set; }
        
        [DataMember]
        public decimal? PriceTue { get; set; }
        
        [DataMember]
        public decimal? PriceWed { get; set; }
        
        [DataMember]
        public decimal? PriceThu { get; set; }
        
        [DataMember]
        public decimal? PriceFri { get; set; }
        
        [DataMember]
        public decimal? PriceSat { get; set; }
        
        [DataMember]
        public decimal? PriceSun { get; set; }
        
        [DataMember]
        public int NumberOfNights { get; set; }
        
        [DataMember]
        public int MinNumberOfNights { get; set; }
        
        [DataMember]
        public ArrivalDays ArrivalDays { get; set; }
        
        /// <summary>
        /// DepartureDays is nullable while ArrivalDays is not, so an ArrivalDays that is never
        /// assigned holds its type's default value.
        /// </summary>
        [DataMember]
        public ArrivalDays? DepartureDays { get; set; }
        
        [DataMember]
        public List<PriceText> Texts { get; set; }

		[DataMember]
		public List<PriceDefinitionPeriods> Periods
		{
			get;
			set;
		}
        
        /// <summary>
        /// The per-weekday minimums are plain ints, so an unset day reads 0 rather than null,
        /// unlike the weekday prices.
        /// </summary>
        [DataMember]
        public int MinNumberOfNightsMon { get; set; }
        
        [DataMember]
        public int MinNumberOfNightsTue { get; set; }
        
        [DataMember]
        public int MinNumberOfNightsWed { get; set; }
        
        [DataMember]
        public int MinNumberOfNightsThu { get; set; }
        
        [DataMember]
        public int MinNumberOfNightsFri { get; set; }
        
        [DataMember]
        public int MinNumberOfNightsSat { get; set; }
        
        [DataMember]
        public int MinNumberOfNightsSun { get; set; }
    }
    
    /// <summary>
    /// A name for one price in one language, linked by PriceId and LanguageId.
    /// </summary>
    [DataContract]
    public class PriceText
    {
        [DataMember]
        public int LanguageId { get; set; }
        [DataMember]
        public int PriceId { get; set; }
        [DataMember]
        public string Name { get; set; }
    }
}
