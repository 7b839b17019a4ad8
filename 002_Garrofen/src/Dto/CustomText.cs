using System;
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    /// <summary>
    /// A text in one language for a reservation line type. The property type is lower case, and its
    /// serialized name follows that spelling.
    /// </summary>
    [DataContract]
    [Serializable]
    public class CustomText
    {
        /// <summary>
        /// Teksttype
        /// </summary>
        [DataMember]
        public ReservationLineType type { get; set; }

        /// <summary>
        /// Id van het teksttype
        /// </summary>
        [DataMember]
        public int Id { get; set; }

        /// <summary>
        /// Talen-id
        /// </summary>
        [DataMember]
        public int LanguageId { get; set; }

        /// <summary>
        /// Tekst
        /// </summary>
        [DataMember]
        public string Description { get; set; }
    }
}
