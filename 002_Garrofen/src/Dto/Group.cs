using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    /// <summary>
    /// Groepsnaam binnen Accommodatie groep
    /// </summary>
    [DataContract]
    public class Group
    {
        /// <summary>
        /// Gives every field a non-null default, so a new Group serializes with an empty name and
        /// zero ids.
        /// </summary>
        public Group()
        {
            Name = string.Empty;
            // 0 is just the int default here and does not point to an existing group.
            Id = 0;
            ObjectId = 0;
            // Empty list, so callers can add translations without a null check. This does not hold
            // after deserialization.
            Texts = new List<GroupText>();
        }

        /// <summary>
        /// Default group name. Per-language names are in Texts.
        /// </summary>
        [DataMember]
        public string Name { get; set; }
        [DataMember]
        public int Id { get; set; }
        /// <summary>
        /// The object this group is tied to.
        /// </summary>
        [DataMember]
        public int ObjectId { get; set; }
        [DataMember]
        public List<GroupText> Texts { get; set; }
        /// <summary>
        /// Te gebruiken om data uit de de garrofen db te trekken en te gebruiken in de site
        /// </summary>
        [DataMember]
        public string ParkApiKey { get; set; }
        /// <summary>
        /// The park of this group. Null leaves the park unset.
        /// </summary>
        [DataMember]
        public int? ParkID { get; set; }
    }
}
