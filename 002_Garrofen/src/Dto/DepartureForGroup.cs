using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    /// <summary>
    /// A departure for a group, with its price before and after discount.
    /// </summary>
    [DataContract]
    public class DepartureForGroup
    {
        /// <summary>
        /// Only the Total setter writes this field. The Total getter does not read it.
        /// </summary>
        private decimal _Total;
        /// <summary>
        /// CostsSpecification starts empty, but it can be null after deserialization because
        /// DataContractSerializer skips constructors.
        /// </summary>
        public DepartureForGroup()
        {
            CostsSpecification = new List<CostSpecification>();
        }
        /// <summary>
        /// The departure date for the arrival of the enclosing FreePeriodForGroup.
        /// </summary>
        [DataMember]
        public DateTime Departure { get; set; }
        /// <summary>
        /// Price after discount. Without discount it presumably equals PriceBeforeDiscount.
        /// </summary>
        [DataMember]
        public decimal Price { get; set; }
        [DataMember]
        public decimal PriceBeforeDiscount { get; set; }
        /// <summary>
        /// A single action id. ActionIds can list several.
        /// </summary>
        [DataMember]
        public int? ActionId { get; set; }
        [DataMember]
        public List<int> ActionIds { get; set; }
        /// <summary>
        /// Id van het object
        /// </summary>
        [DataMember]
        public int? GroupId { get; set; } // For GroupAPI this given correct id
        /// <summary>
        /// Always computed on read as Price + ExtraCosts, so 500 plus 45 gives 545, whatever was
        /// assigned. The setter lets DataContractSerializer deserialize the member.
        /// </summary>
        [DataMember]
        public decimal Total
        {
            get
            {
                return this.Price + this.ExtraCosts;
            }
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
        /// Wordt op dit moment niet gebruikt voor het ophalen van de vrije groepen, gevuld enkel bij productspecification API
        /// </summary>
        [DataMember]
        public List<CostSpecification> CostsSpecification { get; set; }
    }
}
