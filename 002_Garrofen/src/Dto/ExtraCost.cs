using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    /// <summary>
    /// De extra kosten API geeft extra bijkomende kosten die de klant wenst bij te boeken. Bijvoorbeeld een bboodschappendienst of einddagtoeslag. 
    /// Elke toeslag kan op een bepaalde beschikbare datum worden gecontroleerd en kan dienen als toeslag of als actie wanneer deze als actie word verwerkt in de site
    /// </summary>
    [DataContract]
    public class ExtraCost
    {
        /// <summary>
        /// Starts all three lists as empty. DataContractSerializer skips constructors, so
        /// deserialized instances can still have null lists.
        /// </summary>
        public ExtraCost()
        {
            // Objects this cost can be booked on, each with an optional condition.
            AvailableForObjects = new List<CostForObject>();
            // Prices by date range. They take the place of a single Price when the cost differs by
            // season.
            AvailablePrices = new List<PriceFrom>();
            // Translations of name and description.
            Texts = new List<CostText>();
        }
        /// <summary>
        /// Identifies the extra cost.
        /// </summary>
        [DataMember]
        public int Id { get; set; }
        /// <summary>
        /// ImageUrlSmall and ImageUrlLarge are named sizes. The numbered URLs further down carry
        /// the width in their name.
        /// </summary>
        [DataMember]
        public string ImageUrl { get; set; }
        [DataMember]
        public string ImageUrlSmall { get; set; }
        [DataMember]
        public string ImageUrlLarge { get; set; }
        /// <summary>
        /// Default name and description. Per-language versions are in Texts.
        /// </summary>
        [DataMember]
        public string Name { get; set; }
        [DataMember]
        public string Description { get; set; }
        /// <summary>
        /// Fixed price. AvailablePrices holds the prices that vary by date.
        /// </summary>
        [DataMember]
        public decimal Price { get; set; }
        /// <summary>
        /// Welke typetoeslag
        /// </summary>
        [DataMember]
        public ExtraCostType ExtraCostType { get; set; }
        /// <summary>
        /// The age group this cost is meant for.
        /// </summary>
        [DataMember]
        public AgeGroup AgeGroup { get; set; }
        /// <summary>
        /// Empty means no object link is present. This class does not decide whether that means all
        /// objects or none.
        /// </summary>
        [DataMember]
        public List<CostForObject> AvailableForObjects { get; set; }
        /// <summary>
        /// CostText adds Name to the shared CustomText fields.
        /// </summary>
        [DataMember]
        public List<CostText> Texts { get; set; }
        /// <summary>
        /// Beschikbare prijzen voor deze kosten. Bijvoorbeeld 15 euro wanneer men in lente boekt, maar 30 euro in het hoogseizoen
        /// </summary>
        [DataMember]
        public List<PriceFrom> AvailablePrices { get; set; }
        /// <summary>
        /// Moeten klant deze kosten bijboeken. (Mits Condities Kloppen)
        /// </summary>
        [DataMember]
        public bool IsObligated { get; set; }
        /// <summary>
        /// Maximaal aantal mogelijk
        /// </summary>
        [DataMember]
        public int? MaxAantal { get; set; }
        /// <summary>
        /// Maximaal bedrag wat kan worden betaald.
        /// </summary>
        [DataMember]
        public decimal? MaxAmount { get; set; }
        /// <summary>
        /// Hoeveel nachten bevatten deze kosten (ze zullen verderop best in de site moeten worden uitgepuzzeld, maar wanneer de klant x nachten boekt dan gelden deze toeslag X-Aantal keer.
        /// </summary>
        [DataMember]
        public int? XNights { get; set; }
        /// <summary>
        /// Is dit onderdeel van een verhuurpro
        /// </summary>
        [DataMember]
        public bool IsPartOfRent { get; set; }
        /// <summary>
        /// Unit the quantity is expressed in. It is set only within this assembly but still
        /// serialized.
        /// </summary>
        [DataMember]
        public string UnitName { get; internal set; }
        /// <summary>
        /// Sized image URLs, set only within this assembly.
        /// </summary>
        [DataMember]
        public string ImageUrl1400 { get; internal set; }
        [DataMember]
        public string ImageUrl800 { get; internal set; }
        [DataMember]
        public string ImageUrl400 { get; internal set; }
        [DataMember]
        public string ImageUrl200 { get; internal set; }
        /// <summary>
        /// Mag de klant een gewenste datum opgeven?
        /// </summary>
        [DataMember]
        public bool CanSpecifyDate { get; set; }
        /// <summary>
        /// The park this cost belongs to. Null leaves the park unset.
        /// </summary>
        [DataMember]
        public int? ParkID { get; set; }
        /// <summary>
        /// WebP versions of the images, including a 2000 size.
        /// </summary>
        [DataMember]
        public string ImageUrlWebp2000 { get; internal set; }
        [DataMember]
        public string ImageUrlWebp1400 { get; internal set; }
        [DataMember]
        public string ImageUrlWebp800 { get; internal set; }
        [DataMember]
        public string ImageUrlWebp400 { get; internal set; }
        [DataMember]
        public string ImageUrlWebp200 { get; internal set; }
        /// <summary>
        /// Productcode
        /// </summary>
        [DataMember]
        public string Code { get; internal set; }
        /// <summary>
        /// Aantal gratis artikelen (aantal * reserveringsregel) Bijv bij gift van 50 euro, een gratis douchegel etc
        /// </summary>
        [DataMember]
        public int? NumberOfFreeItems { get; internal set; }
        /// <summary>
        /// Correctie op het aantal artikelen. Bijvoorbeeld: Breng je eigen beddengoed bij, vervolgens 1 beddengoedset afboeken
        /// </summary>
        [DataMember]
        public int? AmountCorrection { get; internal set; }
    }
}
