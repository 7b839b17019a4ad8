using Garrofen.Data.Interfaces;
using System;
using System.ComponentModel.DataAnnotations.Schema;
using System.Runtime.Serialization;

namespace Garrofen.Services.DbModel
{
    [Table("Product")]
    public partial class Product : IBusinessEntity
    {

        #region Properties

        public int ID { get; set; }

        public string Name { get; set; }

        public int AccountID { get; set; }

        /// <summary>
        /// Null means no database is linked yet.
        /// </summary>
        public int? DatabaseID { get; set; }

        public string OnlineAccountName { get; set; }

        /// <summary>
        /// The flags are stored in an int column, so modules above bit 31 cannot be held in
        /// Products.
        /// </summary>
        [Column("Product")]
        public int Products { get; set; }

        /// <summary>
        /// Combined flags format as a comma list, for example 3 gives "Talrora, Pro"; assigning a
        /// value is silently ignored.
        /// </summary>
        [NotMapped]
        public string ProductModule { get { return ((GarrofenModule)Products).ToString(); } set { /* Not settable */ } }

        public int NumberOfAccommodations { get; set; }

        public DateTime? ValidUntil { get; set; }

        #endregion

        #region Relations

        /// <summary>
        /// De account van dit product
        /// </summary>
        [IgnoreDataMember]
        public virtual Account Account { get; set; }

        /// <summary>
        /// De database van dit product
        /// </summary>
        [IgnoreDataMember]
        public virtual DB Database { get; set; }
        #endregion

    }
}
