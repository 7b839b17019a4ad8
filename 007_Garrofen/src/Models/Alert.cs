using System;

namespace Garrofen.Models
{
    /// <summary>
    /// Stored alert (table Alert). AlertType and Module hold the enum values as numbers; DeletedOn
    /// stays null while the alert is live.
    /// </summary>
    public class Alert
    {
        public int ID { get; set; }
        public int AlertType { get; set; }
        public int ObjectID { get; set; }
        public string Message { get; set; }
        public DateTime CreatedOn { get; set; }
        public DateTime? DeletedOn { get; set; }
        public int? Module { get; set; }
    }
}
