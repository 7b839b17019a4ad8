using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    /// <summary>
    /// Toeslag voor object
    /// </summary>
    [DataContract]
    public class CostForObject
    {
        /// <summary>
        /// Identifies this object surcharge row.
        /// </summary>
        [DataMember]
        public int Id { get; set; }
        /// <summary>
        /// The accommodation this surcharge applies to.
        /// </summary>
        [DataMember]
        public int ObjectId { get; set; }
        /// <summary>
        /// Gelt deze toeslag onder voorwaarden?
        /// </summary>
        [DataMember]
        public bool HasCondition { get; set; }
        /// <summary>
        /// Which field the condition tests. It only has meaning when HasCondition is true and is
        /// nullable for the case without a condition.
        /// </summary>
        [DataMember]
        public ConditionField? ConditionField { get; set; }
        /// <summary>
        /// De waarde van de voorwaarde
        /// </summary>
        [DataMember]
        public ConditionType? ConditionType { get; set; }
        /// <summary>
        /// De waarde die vernodig is 
        /// </summary>
        [DataMember]
        public decimal? ConditionValue { get; set; }
    }
}
