using System;
using Garrofen.Data.Interfaces;

namespace Garrofen.Data.Models
{
    /// <summary>
    /// A task made from a TaakDefinitie for a reservation (or payment), to be executed at
    /// UitvoerDatum; Uitgevoerd/Geslaagd/Resultaat record the execution.
    /// </summary>
    public class Taak : IBusinessEntity
    {
        public int ID { get; set; }
        public int TaakDefinitieId { get; set; }
        public int? ReservationId { get; set; }
        public int? PaymentId { get; set; }
        public TaakSoort TaakSoort { get; set; }
        public int TaakDoel { get; set; }
        public string TaakDoelWaarde { get; set; }
        public string Report { get; set; }
        public DateTime? UitvoerDatum { get; set; }
        public bool Uitgevoerd { get; set; }
        public bool Geslaagd { get; set; }
        public string Resultaat { get; set; }
        public bool IsLast { get; set; }

        public virtual TaakDefinitie TaakDefinitie { get; set; }
    }
}
