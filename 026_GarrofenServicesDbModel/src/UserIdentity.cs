/*
 * Maps the UserIdentity table: a login that belongs to exactly one account, with a type and a
 * main-user mark. It links to databases through UserDatabase rows.
 */
using Garrofen.Data.Interfaces;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;

namespace Garrofen.Services.DbModel
{
    [Table("UserIdentity")]
    public partial class UserIdentity : IBusinessEntity
    {
        public UserIdentity()
        {
        // Starts as an empty list, so database links can be added to a new identity.
        UserDatabase = new List<UserDatabase>();
        }

        public int ID { get; set; }

        /// <summary>
        /// Matches the Account navigation by naming convention; the required relationship is
        /// declared in the context.
        /// </summary>
        public int AccountID { get; set; }

        [Required]
        [StringLength(255)]
        public string Username { get; set; }

        [Required]
        [StringLength(255)]
        public string Password { get; set; }

        public bool IsMainUser { get; set; }

        /// <summary>
        /// UserType.ReserveringUsers shares value 3 with User, so both are stored the same way.
        /// </summary>
        public UserType UserType { get; set; }

        public virtual Account Account { get; set; }

        public virtual IList<UserDatabase> UserDatabase { get; set; }
    }
}
