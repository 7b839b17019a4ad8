using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    /// <summary>
    /// Vertaling van de groep binnen de accommodaties groepen
    /// </summary>
    [DataContract]
    public class GroupText
    {
        /// <summary>
        /// Group name in the language given by LanguageId.
        /// </summary>
        [DataMember]
        public string Name { get; set; }
        /// <summary>
        /// Links back to Group.Id.
        /// </summary>
        [DataMember]
        public int GroupId { get; set; }
        /// <summary>
        /// Language of this translated name.
        /// </summary>
        [DataMember]
        public int LanguageId { get; set; }
    }
}
