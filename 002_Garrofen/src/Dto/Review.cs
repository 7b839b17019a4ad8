using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    /// <summary>
    /// A review form as the online API hands it out: its id and name.
    /// </summary>
    [DataContract]
    public class Review
    {
        [DataMember]
        public int ID { get; set; }

        [DataMember]
        public string Name { get; set; }
    }
}
