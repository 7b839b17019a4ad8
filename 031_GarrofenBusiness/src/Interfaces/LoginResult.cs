/*
 * Result of a login attempt: a success flag, a reason, a version string and a list of databases.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;
using Garrofen.Dto;

namespace Garrofen.Business.Interfaces
{
    [DataContract]
    public class LoginResult
    {
        /// <summary>
        /// Databases starts empty only for objects made with new; DataContractSerializer skips
        /// constructors.
        /// </summary>
        public LoginResult()
        {
            Databases = new List<DatabaseDto>();
        }

        [DataMember]
        public List<DatabaseDto> Databases { get; set; }

        [DataMember]
        public bool Result { get; set; }

        [DataMember]
        public string Reason { get; set; }

        [DataMember]
        public string LastVersion { get; set; }
    }
}
