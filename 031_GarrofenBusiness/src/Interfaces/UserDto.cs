/*
 * User data contract linking a user to an account, a UserType, and databases listed by id and by
 * name.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Business.Interfaces
{
    [DataContract]
    public class UserDto
    {
        [DataMember]
        public int Id { get; set; }

        [DataMember]
        public int AccountId { get; set; }

        [DataMember]
        public string UserName { get; set; }

        [DataMember]
        public UserType UserType { get; set; }

        [DataMember]
        public List<int> Databases { get; set; }

        [DataMember]
        public List<string> DatabaseNamesList { get; set; }

        /// <summary>
        /// Always joins DatabaseNamesList with commas; an assigned value goes to databaseNames
        /// without changing the result, and a null list makes the getter throw.
        /// </summary>
        [DataMember]
        public string DatabaseNames
        {
            get => string.Join(",", DatabaseNamesList);
            set => databaseNames = value;
        }
        private string databaseNames;
    }
}
