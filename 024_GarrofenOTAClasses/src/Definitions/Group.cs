/*
 * Declares the Group and AccommodationFeature data contracts, along with GroupDescription and
 * FeatureDescription, which reuse ItemDescription's language-tagged text. Group carries a list of
 * GroupDescription and AccommodationFeature a list of FeatureDescription. Both lists are null
 * until assigned.
 */
using System.Collections.Generic;

namespace Garrofen.OTA.Classes.Definitions
{
    using System.Runtime.Serialization;

    [DataContract]
    public class Group
    {
        [DataMember]
        public string Id { get; set; }

        [DataMember]
        public string Name { get; set; }

        [DataMember]
        public int SortNumber { get; set; }
         
        [DataMember]
        public List<GroupDescription> GroupDescriptions { get; set; }
    }

    [DataContract]
    public class AccommodationFeature
    {
        [DataMember]
        public string Id { get; set; }
        [DataMember]
        public string Name { get; set; }
        [DataMember]
        public int Kind { get; set; }
        [DataMember]
        public string DefaultValue { get; set; }
        [DataMember]
        public int OrderNumber { get; set; }
        [DataMember]
        public bool IsObject { get; set; }    
        [DataMember]
        public string Group { get; set; }        
        [DataMember]
        public int Sort { get; set; }
        [DataMember]
        public bool UseForFilter { get; set; }
        [DataMember]
        public bool OnlyOffline { get; set; }
        /// <summary>
        /// Priority is nullable, so it can be absent, unlike Sort and OrderNumber, which default to
        /// 0.
        /// </summary>
        [DataMember]
        public int? Priority { get; set; }
        [DataMember]
        public bool IsParkFeature { get; set; }

        /// <summary>
        /// The property name is serialized as it stands, so renaming it changes the wire contract.
        /// </summary>
        [DataMember]
        public List<FeatureDescription> KenmerkOmschrijving { get; set; }        
    }

    /// <summary>
    /// Marked with DataContract again because that attribute is not inherited from ItemDescription.
    /// All members come from the base type.
    /// </summary>
    [DataContract]
    public class GroupDescription : ItemDescription
    {
    }

        /// <summary>
        /// Marked with DataContract for the same reason as GroupDescription, and it adds no
        /// members.
        /// </summary>
        [DataContract]
    public class FeatureDescription : ItemDescription
    {
    }

}
