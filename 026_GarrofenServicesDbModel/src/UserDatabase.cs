using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;
using Garrofen.Data.Interfaces;

namespace Garrofen.Services.DbModel
{
    [Table("UserDatabase")]
    public partial class UserDatabase : IBusinessEntity
    {
        #region Properties

        /// <summary>
        /// Link rows between users and databases; both keys are required and deleting either side
        /// is blocked while a link exists.
        /// </summary>
        public int ID { get; set; }

        /// <summary>
        /// DatabaseID and UserID are the mapped foreign keys for DB and UserIdentity.
        /// </summary>
        public int DatabaseID { get; set; }

        public int UserID { get; set; }

        #endregion

        #region Relations

        /// <summary>
        /// De database die bij de gebruiker hoort
        /// </summary>
        public virtual DB DB { get; set; }

        /// <summary>
        /// De user identity die bij deze database hoort
        /// </summary>
        public virtual UserIdentity UserIdentity { get; set; }

        #endregion
    }
}
