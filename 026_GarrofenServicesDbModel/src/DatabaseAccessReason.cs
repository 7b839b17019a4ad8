/*
 * Maps the DatabaseAccessReason table: a reason a user gave for accessing a database.
 */
using System;
using System.ComponentModel.DataAnnotations.Schema;
using Garrofen.Data.Interfaces;

namespace Garrofen.Services.DbModel
{
    [Table("DatabaseAccessReason")]
    public partial class DatabaseAccessReason : IBusinessEntity, ICreatedOn
    {

        #region Properties

        public string Username { get; set; }
        /// <summary>
        /// The required foreign key to DB; the context names it explicitly for the DB.AccessReasons
        /// relationship.
        /// </summary>
        public int DatabaseId { get; set; }
        public string Reason { get; set; }
        public int ID { get; set; }
        public DateTime? CreatedOn { get; set; }

        #endregion

        #region Relations

        public virtual DB DB { get; set; }

        #endregion
    }
}
