using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    /// <remarks>Is geen pager, maar zit wel in de pager en komt daar ook vandaan. (legacy)</remarks>
    [DataContract]
    public class Country
    {
        /// <summary>
        /// Default name. Per-language names are in Texts.
        /// </summary>
        [DataMember]
        public string Name { get; set; }
        /// <summary>
        /// Customer.CountryId and TouroperatorDto.Country are ints that can hold this value.
        /// </summary>
        [DataMember]
        public int Id { get; set; }
        /// <summary>
        /// Translations of the country name, one per LanguageId.
        /// </summary>
        [DataMember]
        public List<CountryText> Texts { get; set; }
        /// <summary>
        /// Filled only inside this assembly because the setter is internal. It is still serialized
        /// as a DataMember.
        /// </summary>
        [DataMember]
        public string CountryCode { get; internal set; }
        /// <summary>
        /// The short form of CountryCode. It too is set only within this assembly.
        /// </summary>
        [DataMember]
        public string CountryCodeShort { get; internal set; }
    }
}
