/*
 * Maps the DBUsers table: one username and identifier tied to a database, with creation, last-use,
 * active and deletion data.
 */
using System;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;
using Garrofen.Data.Interfaces;

namespace Garrofen.Services.DbModel
{
    [Table("DBUsers")]
    public partial class DBUsers : IBusinessEntity, ICreatedOn, IIsDeleted
    {
        public int ID { get; set; }
        public DateTime? CreatedOn { get; set; }
        public DateTime? LastUsed { get; set; }

        [Required]
        [StringLength(255)]
        public string Username { get; set; }

        [Required]
        [StringLength(255)]
        public string UserIdentifier { get; set; }

        /// <summary>
        /// Only a bare id: no navigation or relationship is configured for it, so nothing in the
        /// model links it to DB.
        /// </summary>
        public int DatabaseID { get; set; }

        public bool IsActive { get; set; }

        /// <summary>
        /// A nullable timestamp, not a bool, despite its name.
        /// </summary>
        public DateTime? IsDeleted { get; set; }
    }
}
