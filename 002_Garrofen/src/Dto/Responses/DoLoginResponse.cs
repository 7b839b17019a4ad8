/*
 * Defines the serializable reply to a login call: a Result flag with a Reason string, LastVersion
 * and Tag strings, and a list of databases. Each database entry carries its identifiers, a licence
 * code, a connection string and its enabled flag names.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Dto.Responses
{
    /// <summary>
    /// DataContract makes serialization opt-in, so only members marked DataMember are written or
    /// read by serializers that honor these attributes.
    /// </summary>
    [DataContract]
    public class DoLoginResponse
    {
        [DataMember]
        public List<DatabaseResponse> Databases { get; set; }
        [DataMember]
        public bool Result { get; set; }
        [DataMember]
        public string Reason { get; set; }
        [DataMember]
        public string LastVersion { get; set; }
        [DataMember]
        public string Tag { get; set; }
    }

    [DataContract]
    public class DatabaseResponse
    {
        [DataMember]
        public int ID { get; set; }
        [DataMember]
        public string Name { get; set; }
        [DataMember]
        public string DisplayName { get; set; }
        [DataMember]
        public string LicentieCode { get; set; }
        [DataMember]
        public string GmailApi { get; set; }
        [DataMember]
        public string ConnectionString { get; set; }
        [DataMember]
        public List<string> EnabledFlags { get; set; }
    }
}
