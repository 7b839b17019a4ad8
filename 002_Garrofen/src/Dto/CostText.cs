/*
 * Adds a Name to the type, id, language and description inherited from CustomText.
 */
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    [DataContract]
    public class CostText : CustomText
    {
        /// <summary>
        /// Naam
        /// </summary>
        [DataMember]
        public string Name { get; set; }
    }
}
