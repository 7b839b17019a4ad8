using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    /// <summary>
    /// A bookable departure with price, discount, applied actions and total.
    /// </summary>
    [DataContract]
    public class DeparturePeriod
    {
        /// <summary>
        /// Only the Total setter writes this field. The getter ignores it.
        /// </summary>
        private decimal _Total;
        /// <summary>
        /// Ensures CostsSpecification is not null after new. That does not hold after
        /// deserialization, because constructors are skipped.
        /// </summary>
        public DeparturePeriod()
        {
            CostsSpecification = new List<CostSpecification>();
        }
        /// <summary>
        /// Refers to the price entry behind this departure.
        /// </summary>
        [DataMember]
        public int PriceId { get; set; }
        /// <summary>
        /// The departure date for the arrival of the enclosing FreePeriod.
        /// </summary>
        [DataMember]
        public DateTime Departure { get; set; }
        /// <summary>
        /// Price after discount. PriceBeforeDiscount holds the amount before actions.
        /// </summary>
        [DataMember]
        public decimal Price { get; set; }
        [DataMember]
        public decimal PriceBeforeDiscount { get; set; }
        /// <summary>
        /// Id van de actie (indien van toepassing)
        /// </summary>
        [DataMember]
        public int? ActionId { get; set; }
        /// <summary>
        /// All applied actions. ActionId holds a single one.
        /// </summary>
        [DataMember]
        public List<int> ActionIds { get; set; }
        /// <summary>
        /// Id van het arrangement
        /// </summary>
        [DataMember]
        public int? ArrangementId { get; set; }
        /// <summary>
        /// Id van het accommodation
        /// </summary>
        [DataMember]
        public int? ObjectId { get; set; }
        /// <summary>
        /// Id van het object
        /// </summary>
        [DataMember]
        public int? GroupId { get; set; } // For GroupAPI this given correct id
        /// <summary>
        /// Read value is always Price + ExtraCosts, so 800 plus 60 gives 860. Assigning a value
        /// does not change what is read.
        /// </summary>
        [DataMember]
        public decimal Total
        {
            get
            {
                return this.Price + this.ExtraCosts;
            }
            // Present so DataContractSerializer can set the member during deserialization.
            set
            {
                _Total = value;
            }
        }
        /// <summary>
        /// Totaal van alle extra kosten samen.
        /// </summary>
        [DataMember]
        public decimal ExtraCosts { get; set; }
        /// <summary>
        /// Wordt op dit moment niet gebruikt voor het ophalen van de vrije periodes, gevuld enkel bij productspecification API
        /// </summary>
        [DataMember]
        public List<CostSpecification> CostsSpecification { get; set; }
    }
}
