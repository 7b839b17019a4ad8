using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    /// <summary>
    /// Vertaling voor de naam van het land
    /// </summary>
    [DataContract]
    public class CountryText
    {
        /// <summary>
        /// Identifies the translated text.
        /// </summary>
        [DataMember]
        public int Id { get; set; }
        /// <summary>
        /// Language of this translated name.
        /// </summary>
        [DataMember]
        public int LanguageId { get; set; }
        /// <summary>
        /// The country name in that language.
        /// </summary>
        [DataMember]
        public string Name { get; set; }
    }
}
