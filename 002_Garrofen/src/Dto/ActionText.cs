/*
 * Holds one language's description for an action; Action.Texts carries a list of these, told apart
 * by LanguageId.
 */
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    /// <summary>
    /// Teksten voor acties
    /// </summary>
    [DataContract]
    public class ActionText
    {
        [DataMember]
        public int LanguageId { get; set; }
        [DataMember]
        public string Description { get; set; }
        [DataMember]
        public int ActionId { get; set; }
    }
}
