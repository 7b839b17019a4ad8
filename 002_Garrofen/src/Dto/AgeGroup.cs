/*
 * Age bands as bit flags, so one value can combine several: Child | Adult is 10.
 */
using System;
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    [DataContract]
    [Flags]
    public enum AgeGroup
    {
        [EnumMember]
        Baby = 1,
        Child = 2,
        Youth = 4,
        Adult = 8,
        Senior = 16
    }
}
