using System;
using Garrofen.Data.Interfaces;

namespace Garrofen.Data.Models
{
    /// <summary>
    /// One message in a thread, written by a user (UserID) or a customer (CustomerID).
    /// </summary>
    public class GarrofenMessage : IBusinessEntity, IDatumtijdLaatstGewijzigd
    {
        public int ID { get; set; }
        public int ThreadID { get; set; }
        public DateTime? DatumtijdLaatstGewijzigd { get; set; }
        public DateTime? CreatedOn { get; set; }
        public GarrofenMessageType GarrofenMessageType { get; set; }
        public int? UserID { get; set; }
        public int? CustomerID { get; set; }
        public string Message { get; set; }

        public virtual GarrofenMessageThread GarrofenMessageThread { get; set; }
    }
}
