/*
 * A priced cost line. IsRent has no DataMember attribute, so DataContractSerializer leaves it out
 * of the serialized data.
 */
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    [DataContract]
    public class CostSpecification
    {
        [DataMember]
        public int Id { get; set; }
        [DataMember]
        public decimal Price { get; set; }
        [DataMember]
        public bool IsArrangement { get; set; }
        /// <summary>
        /// Is er onderdeel van een verhuurproduct
        /// </summary>
        public bool IsRent { get; set; }
    }
}
