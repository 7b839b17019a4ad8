/*
 * One translation of a feature group's name; FeatureGroup.Texts holds a list of these, one per
 * LanguageId.
 */
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    /// <summary>
    /// Vertaling van de groep kenmerken 
    /// </summary>
    [DataContract]
    public class FeatureGroupText
    {
        [DataMember]
        public int Id { get; set; }
        [DataMember]
        public int LanguageId { get; set; }
        [DataMember]
        public string Name { get; set; }
    }
}
