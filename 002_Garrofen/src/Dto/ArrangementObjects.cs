/*
 * Links one object to one arrangement by their ids, as a single pair.
 */
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    [DataContract]
    public class ArrangementObjects
    {
        [DataMember]
        public int ObjectId { get; set; }
        [DataMember]
        public int ArrangementId { get; set; }
    }
}
