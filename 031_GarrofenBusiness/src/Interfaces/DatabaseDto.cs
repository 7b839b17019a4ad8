/*
 * Data contract for one database entry with its identity, server, display name, licence code,
 * connection details and flags.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Business.Interfaces
{
    [DataContract]
    public class DatabaseDto
    {
        [DataMember]
        public int ID { get; set; }

        [DataMember]
        public string Name { get; set; }

        [DataMember]
        public string Server { get; set; }

        [DataMember]
        public string DisplayName { get; set; }

        [DataMember]
        public string LicentieCode { get; set; }

        [DataMember]
        public string ConnectionString { get; set; }

        [DataMember]
        public string Password { get; set; }

        /// <summary>
        /// No constructor sets Flags, so it stays null unless assigned or present in the payload.
        /// </summary>
        [DataMember]
        public List<string> Flags { get; set; }
    }
}
