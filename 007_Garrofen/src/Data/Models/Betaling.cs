/*
 * Entity for one payment tied to a reservation, with amount, date, the Via key, a reference and
 * the bookkeeping export state. Two members are runtime-only and are not stored.
 */
using Garrofen.Data.Interfaces;
using System;
using System.ComponentModel.DataAnnotations.Schema;

namespace Garrofen.Data.Models
{
    public class Betaling : IBusinessEntity, IDatumtijdLaatstGewijzigd, ICreatedOn
    {
        /// <summary>
        /// New payments get CreatedOn stamped in local time. When EF loads a stored row, the stored
        /// value replaces it.
        /// </summary>
        public Betaling()
        {
            CreatedOn = DateTime.Now;
        }

        public int ID { get; set; }
        public System.DateTime Datum { get; set; }
        public decimal Bedrag { get; set; }
        public int Via { get; set; }
        public string Referentie { get; set; }
        public int BetalingVanReservering { get; set; }
        public Nullable<int> BetaaldViaReservering { get; set; }

        public virtual Reservering Reservering { get; set; }

        public Nullable<int> Journaalpost { get; set; }
        public string ExternalBookkeepingId { get; set; }
        public Nullable<System.DateTime> LastExportBookkeeping { get; set; }
        public Nullable<System.DateTime> DatumtijdLaatstGewijzigd { get; set; }
    
        /// <summary>
        /// NotMapped keeps CustomTag and ReserveringBetaling out of the table, so whatever a caller
        /// attaches lives only in memory.
        /// </summary>
        [NotMapped]
        public object CustomTag { get; set; }

        [NotMapped]
        public ReserveringenView ReserveringBetaling { get; set; }

        public Nullable<System.DateTime> CreatedOn { get; set; }

        /// <summary>The payment's number at the provider, kept as its reference.</summary>
        [NotMapped] public string BetalingNummer => Referentie;
    }
}
