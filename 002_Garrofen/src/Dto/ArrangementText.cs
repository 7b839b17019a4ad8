/*
 * Carries the name and description of an arrangement in one language, identified by ArrangementId
 * and LanguageId.
 */
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    [DataContract]
    public class ArrangementText
    {
        [DataMember]
        public int LanguageId { get; set; }
        [DataMember]
        public int ArrangementId { get; set; }
        [DataMember]
        public string Name { get; set; }
        [DataMember]
        public string Description { get; set; }
    }
}
