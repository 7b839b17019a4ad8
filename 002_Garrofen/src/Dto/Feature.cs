using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    /// <summary>
    /// Eenheid in een groep kenmerken
    /// </summary>
    /// <remarks>Deze data zou enkel van toepassing moeten zijn voor accommodaties / vrijstaand.</remarks>
    [DataContract]
    public class Feature
    {
        /// <summary>
        /// Identifies the feature.
        /// </summary>
        [DataMember]
        public int Id { get; set; }
        /// <summary>
        /// Default name. Per-language names are in Texts.
        /// </summary>
        [DataMember]
        public string Name { get; set; }
        /// <summary>
        /// Whether the feature is offered as a search filter.
        /// </summary>
        [DataMember]
        public bool UseForFilter { get; set; }
        /// <summary>
        /// Priority and Sequence are both ordering numbers. This class does not say how they
        /// combine.
        /// </summary>
        [DataMember]
        public int Priority { get; set; }
        /// <summary>
        /// When true, the feature is yes or no and PossibleValues does not list a range of values.
        /// </summary>
        [DataMember]
        public bool IsBoolean { get; set; }
        /// <summary>
        /// Position of the feature within its group.
        /// </summary>
        [DataMember]
        public int Sequence { get; set; }
        /// <summary>
        /// List of possible values
        /// </summary>
        [DataMember]
        public List<string> PossibleValues { get; set; }
        /// <summary>
        /// Translations of the name. FeatureText can also mark a translation as a tag.
        /// </summary>
        [DataMember]
        public List<FeatureText> Texts { get; set; }
        /// <summary>
        /// The park this feature belongs to. Null leaves the park unset.
        /// </summary>
        [DataMember]
        public int? ParkID { get; set; }
    }
}
