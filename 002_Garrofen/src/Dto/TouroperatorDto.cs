using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    /// <summary>
    /// Touroperators betreffen bedrijven die de parken aanbieden via andere brokeren
    /// </summary>
    [DataContract]
    public class TouroperatorDto
    {
        /// <summary>
        /// Identifies the tour operator.
        /// </summary>
        [DataMember]
        public int Id { get; set; }
        [DataMember]
        public string Name { get; set; }
        [DataMember]
        public string Address { get; set; }
        [DataMember]
        public string PostalCode { get; set; }
        [DataMember]
        public string City { get; set; }
        /// <summary>
        /// An int, unlike the string address fields, and it can hold a Country.Id.
        /// </summary>
        [DataMember]
        public int Country { get; set; }
    }
}
