/*
 * Declares five values, each marked EnumMember so data contract serialization reads and writes
 * them by their member names.
 */
using System.Runtime.Serialization;

namespace Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference
{
    public enum BeschikbaarHeidEnum {
        
        [EnumMember]
        Vrij,
        
        [EnumMember]
        Vertrek,
        
        [EnumMember]
        Aankomst,
        
        [EnumMember]
        Gereserveerd,
        
        [EnumMember]
        Boekbaar,
    }
}
