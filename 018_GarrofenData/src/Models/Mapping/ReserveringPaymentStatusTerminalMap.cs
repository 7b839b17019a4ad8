/*
 * Sets only ID as the key of ReserveringPaymentStatusTerminal; its link to a payment status is
 * configured in ReserveringPaymentStatusMap.
 */
using System.Data.Entity.ModelConfiguration;
using Garrofen.Data.Models.Mapping;
using Garrofen.Models;

namespace Garrofen.Data.Models.Mapping
{
    public class ReserveringPaymentStatusTerminalMap : EntityTypeConfiguration<ReserveringPaymentStatusTerminal>
    {
        public ReserveringPaymentStatusTerminalMap()
        {
			// Primary Key
			this.HasKey(t => t.ID);
		}
    }
}
