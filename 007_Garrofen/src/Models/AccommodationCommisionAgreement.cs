using System;
using Garrofen.Data.Models;

namespace Garrofen.Models
{
    /// <summary>
    /// Links an accommodation to a commission agreement from ValidFrom on (table
    /// AccommodationCommissionAgreement).
    /// </summary>
    public class AccommodationCommisionAgreement
    {
        public int ID { get; set; }
        public int AccommodationID { get; set; }
        public int CommissionAgreementID { get; set; }
        public DateTime? ValidFrom { get; set; }
        public virtual Accommodatie Accommodation { get; set; }
        /// <summary>
        /// The agreement CommissionAgreementID points at; 030 reads its commission percentages.
        /// </summary>
        public virtual CommisionAgreement CommissionAgreement { get; set; }
    }
}
