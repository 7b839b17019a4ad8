using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    /// <summary>
    /// Groep van eigenschappen die gelden voor accommodaties.
    /// </summary>
    /// <remarks>Denk bij eigenschappen aan aantallen tl-buizen, lampen, douchebakken, wc's, plekjes, enz.</remarks>
    [DataContract]
    public class FeatureGroup
    {
        /// <summary>
        /// Default name of the group. Per-language names are in Texts.
        /// </summary>
        [DataMember]
        public string Name { get; set; }
        /// <summary>
        /// The features in this group. The list can be null because no constructor fills it.
        /// </summary>
        [DataMember]
        public List<Feature> Features { get; set; }
        /// <summary>
        /// Translations of the group name.
        /// </summary>
        [DataMember]
        public List<FeatureGroupText> Texts { get; set; }
    }
}
