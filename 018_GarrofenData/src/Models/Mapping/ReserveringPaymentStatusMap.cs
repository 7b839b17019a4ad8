/*
 * Configures the payment-status entity: ID is the key, each status requires a reservation through
 * ReservationId, and it may have one terminal record.
 */
using System.Data.Entity.ModelConfiguration;
using System.Data.Entity.ModelConfiguration.Configuration;
using Garrofen.Data.Models.Mapping;
using Garrofen.Models;

namespace Garrofen.Data.Models.Mapping
{
    public class ReserveringPaymentStatusMap : EntityTypeConfiguration<ReserveringPaymentStatus>
    {
        public ReserveringPaymentStatusMap()
        {
			// Primary Key
			this.HasKey(t => t.ID);

			// Relationships
			this.HasRequired(t => t.Reservering)
				.WithMany(t => t.PaymentStatusses)
				.HasForeignKey(d => d.ReservationId);
            
			// The terminal row is the dependent side and carries a ReserveringPaymentStatusID
			// foreign key column that is not exposed as a property.
			this.HasOptional(t => t.ReserveringPaymentStatusTerminal)
				.WithRequired(x => x.ReserveringPaymentStatus)
                .Map(m => m.MapKey("ReserveringPaymentStatusID"));
        }
    }
}
