using System;
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    /// <summary>
    /// Hoeveel objecten zijn op een bepaalde dag beschikbaar?
    /// </summary>
    [DataContract]
    public class Availability
    {
        /// <summary>
        /// The day this count applies to.
        /// </summary>
        [DataMember]
        public DateTime Date { get; set; }
        /// <summary>
        /// ObjectID and GroupID are both nullable. Which one is filled decides whether the count is
        /// for one object or for a group.
        /// </summary>
        [DataMember]
        public int? ObjectID { get; set; }
        /// <summary>
        /// Set when the count is for a group of objects rather than for one object.
        /// </summary>
        [DataMember]
        public int? GroupID { get; set; }
        /// <summary>
        /// Aantal dat daadwerkelijk is beschikbaar
        /// </summary>
        [DataMember]
        public int AmountAvailable { get; set; }
    }
}
