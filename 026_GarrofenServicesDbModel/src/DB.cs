/*
 * Maps the DB table: one database on a server, with its display name, password and creation
 * status, and the user links, products and access reasons that point to it.
 */
using Garrofen.Data.Interfaces;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;

namespace Garrofen.Services.DbModel
{
    [Table("DB")]
    public partial class DB : IBusinessEntity
    {
        public DB()
        {
            UserDatabase = new HashSet<UserDatabase>();
            // AccessReasons is not set here, so on a freshly constructed DB it stays null until
            // something assigns or loads it.
            Product = new HashSet<Product>();
        }

        public int ID { get; set; }

        [Required]
        [StringLength(255)]
        public string Server { get; set; }

        [Required]
        [StringLength(255)]
        public string DatabaseName { get; set; }

        [Required]
        [StringLength(255)]
        public string DisplayName { get; set; }

        [Required]
        [StringLength(255)]
        public string Password { get; set; }

        /// <summary>
        /// A plain new DB starts at DbStatus.Waiting, the enum's zero value, unless a status is
        /// set.
        /// </summary>
        [Required]
        public DbStatus Status { get; set; }

        public virtual ICollection<UserDatabase> UserDatabase { get; set; }

        public virtual ICollection<Product> Product { get; set; }

        public virtual ICollection<DatabaseAccessReason> AccessReasons { get; set; }
    }
}
