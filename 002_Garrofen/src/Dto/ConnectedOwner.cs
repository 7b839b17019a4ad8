using System;
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    /// <summary>
    /// Gekoppelde rekeningen aan deze klant
    /// </summary>
    /// <remarks> Alleen voor de backoffice van belang</remarks>
    [DataContract]
    [Serializable]
    public class ConnectedOwner
    {
        /// <summary>
        /// Naam
        /// </summary>
        [DataMember]
        public string FullName { get; set; }

        /// <summary>
        /// Email
        /// </summary>
        [DataMember]
        public string Email { get; set; }
    }
}
