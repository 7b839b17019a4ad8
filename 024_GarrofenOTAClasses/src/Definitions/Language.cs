/*
 * Declares Language, a data contract that holds just a Name and an Id string.
 */
namespace Garrofen.OTA.Classes.Definitions
{
    using System.Runtime.Serialization;

    [DataContract]
    public class Language
    {
        [DataMember]
        public string Name { get; set; }
        [DataMember]
        public string Id { get; set; }
    }
}
