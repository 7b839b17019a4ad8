/*
 * Serializable account records whose property names are snake_case and are kept as written, so
 * serialized keys use those exact names. An AUth0Identity holds profile fields, login statistics
 * and timestamps, and nests a list of Identity entries, each naming a connection, a provider, a
 * user_id and a social flag.
 */
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Dto.Responses
{
    [DataContract]
    public class Identity
    {
        [DataMember]
        public string connection { get; set; }
        [DataMember]
        public string provider { get; set; }
        [DataMember]
        public string user_id { get; set; }
        [DataMember]
        public bool isSocial { get; set; }
    }


    [DataContract]
    public class AUth0Identity
    {
        /// <summary>
        /// The DateTime members are non-nullable, so a value absent from the input leaves
        /// DateTime.MinValue rather than null.
        /// </summary>
        [DataMember]
        public DateTime created_at { get; set; }
        [DataMember]
        public string email { get; set; }
        [DataMember]
        public bool email_verified { get; set; }
        /// <summary>
        /// Declared as IList, so a deserializer fills it with a concrete list, and it stays null
        /// when the input has no identities.
        /// </summary>
        [DataMember]
        public IList<Identity> identities { get; set; }
        [DataMember]
        public string name { get; set; }
        [DataMember]
        public string nickname { get; set; }
        [DataMember]
        public string picture { get; set; }
        [DataMember]
        public DateTime updated_at { get; set; }
        [DataMember]
        public string user_id { get; set; }
        [DataMember]
        public string last_ip { get; set; }
        [DataMember]
        public DateTime last_login { get; set; }
        [DataMember]
        public int logins_count { get; set; }
    }
}
