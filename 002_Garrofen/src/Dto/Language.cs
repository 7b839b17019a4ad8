/*
 * Names a language by display name, numeric id and language code.
 */
using System.Runtime.Serialization;
using ServiceStack;

namespace Garrofen.Dto
{
    [DataContract]
    public class Language
    {
        [DataMember]
        public string Name { get; set; }
        [DataMember]
        public int Id { get; set; }
        /// <summary>
        /// ApiMember describes the code as a string in ServiceStack's generated API metadata.
        /// </summary>
        [DataMember]
        [ApiMember(DataType = "string", Description = "ISO 639-1 language code")]
        
        public string Code { get; set; }
    }
}
