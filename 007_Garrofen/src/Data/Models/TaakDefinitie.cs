using System;
using System.Collections.Generic;
using Garrofen.Data.Interfaces;

namespace Garrofen.Data.Models
{
    /// <summary>
    /// Definition of an automatic task: what to do (TaakSoort, TaakDoel, TaakDoelWaarde, Report),
    /// when it becomes active relative to a reservation field (Actief*), optional repetition
    /// (Herhaling*) and closing (Sluiting*), from ActiefVanaf on once Gestart.
    /// </summary>
    public class TaakDefinitie : IBusinessEntity, IIsDeleted
    {
        public TaakDefinitie()
        {
            Taken = new List<Taak>();
        }

        public int ID { get; set; }
        public string Naam { get; set; }
        public TaakSoort TaakSoort { get; set; }
        public int TaakDoel { get; set; }
        public string TaakDoelWaarde { get; set; }
        public int Bron { get; set; }
        public string Report { get; set; }
        public bool Herhaling { get; set; }
        public int? HerhalingAantal { get; set; }
        public TaakTermijn? HerhalingTermijn { get; set; }
        public DateTime? HerhalingTijdstip { get; set; }
        public int ActiefAantal { get; set; }
        public TaakTermijn ActiefTermijn { get; set; }
        public TaakVeld ActiefVeld { get; set; }
        public TaakVoorNa ActiefVoorNa { get; set; }
        public DateTime ActiefVanaf { get; set; }
        public int? SluitingAantal { get; set; }
        public TaakTermijn? SluitingTermijn { get; set; }
        public TaakVeld? SluitingVeld { get; set; }
        public TaakVoorNa? SluitingVoorNa { get; set; }
        public string Uitsluiting { get; set; }
        public bool Gestart { get; set; }
        public DateTime? StartedOn { get; set; }
        public DateTime? LastTimeExecuted { get; set; }
        public DateTime? IsDeleted { get; set; }

        public virtual ICollection<Taak> Taken { get; set; }
    }
}
