using System;
using System.Collections.Generic;
using Garrofen.Data.Interfaces;

namespace Garrofen.Data.Models
{
    /// <summary>
    /// A conversation about one object (ObjectID of kind BusinessType, e.g. a reservation).
    /// LastReadByCustomer holds the ID of the last message the customer has read.
    /// </summary>
    public class GarrofenMessageThread : IBusinessEntity, IDatumtijdLaatstGewijzigd
    {
        public GarrofenMessageThread()
        {
            ThreadMessages = new List<GarrofenMessage>();
        }

        public int ID { get; set; }
        public int? ObjectID { get; set; }
        public BusinessType BusinessType { get; set; }
        public GarrofenMessageThreadType GarrofenMessageThreadType { get; set; }
        public DateTime? CreatedOn { get; set; }
        public bool IsRead { get; set; }
        public string Subject { get; set; }
        public int? UserID { get; set; }
        public DateTime? DatumtijdLaatstGewijzigd { get; set; }
        public DateTime? ArchivedOn { get; set; }
        public int? LastReadByCustomer { get; set; }

        public virtual ICollection<GarrofenMessage> ThreadMessages { get; set; }
    }
}
