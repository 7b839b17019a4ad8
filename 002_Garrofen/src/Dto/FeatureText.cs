/*
 * One translation of a feature's name, listed in Feature.Texts; IsTag is kept per translation, so
 * it may differ between languages.
 */
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    /// <summary>
    /// Vertaling van het kenmerk
    /// </summary>
    [DataContract]
    public class FeatureText
    {
        [DataMember]
        public int Id { get; set; }
        [DataMember]
        public bool IsTag { get; set; }
        [DataMember]
        public int LanguageId { get; set; }
        [DataMember]
        public string Name { get; set; }
    }
}
