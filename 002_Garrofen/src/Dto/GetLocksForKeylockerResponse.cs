/*
 * Data-contract types describing a bound lock with its bind date and nested LockType.
 * DataContractSerializer writes only members marked DataMember.
 */
using System;
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    [DataContract]
    public class BoundLock
    {
        [DataMember]
        public string Id { get; set; }

        [DataMember]
        public string Title { get; set; }

        [DataMember]
        public string Description { get; set; }

        [DataMember]
        public LockType LockType { get; set; }

        [DataMember]
        public DateTime BindDate { get; set; }
    }

    [DataContract]
    public class LockType
    {
        [DataMember]
        public string Id { get; set; }

        [DataMember]
        public int ManufacturerId { get; set; }

        [DataMember]
        public string ModelName { get; set; }
    }
}
