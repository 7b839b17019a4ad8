using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    /// <summary>
    /// A rate plan for one accommodation: the base Price, and TotalPrice after the applicable
    /// actions.
    /// </summary>
    [DataContract]
    public class RateplanDto
    {
        /// <summary>
        /// Identifies the rate plan.
        /// </summary>
        [DataMember]
        public int Id { get; set; }
        /// <summary>
        /// Price without the actions applied. The difference to TotalPrice comes from
        /// ActionAmounts.
        /// </summary>
        [DataMember]
        public decimal Price { get; set; }
        /// <summary>
        /// The accommodation this rate plan prices.
        /// </summary>
        [DataMember]
        public int AccommodationId { get; set; }
        /// <summary>
        /// Totaalprijs er de acties die van toepassing zijn
        /// </summary>
        [DataMember]
        public decimal TotalPrice { get; set; } // This prince already includes the actions
        /// <summary>
        /// Acties die van toepassing zijn
        /// </summary>
        [DataMember]
        public List<ActionAmount> ActionAmounts { get; set; }
    }
}
