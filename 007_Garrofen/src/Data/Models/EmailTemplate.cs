/*
 * Entity holding, for one Land value, subject and body text pairs for each message kind named by
 * the property prefixes: Reservering, Factuur, Bevestiging, Annulering, Online, Order and
 * ExtraFactuur. The class does not validate these texts, and any of them may be null.
 */
using Garrofen.Data.Interfaces;

namespace Garrofen.Data.Models
{
    public class EmailTemplate : IBusinessEntity
    {
        public int ID { get; set; }
        public int Land { get; set; }
        public string ReserveringOnderwerp { get; set; }
        public string ReserveringTekst { get; set; }
        public string FactuurOnderwerp { get; set; }
        public string FactuurTekst { get; set; }
        public string BevestigingOnderwerp { get; set; }
        public string BevestigingTekst { get; set; }
        public string AnnuleringOnderwerp { get; set; }
        public string AnnuleringTekst { get; set; }
        public string OnlineOnderwerp { get; set; }
        public string OnlineText { get; set; }
        public string OrderOnderwerp { get; set; }
        public string OrderText { get; set; }
        public string ExtraFactuurOnderwerp { get; set; }
        public string ExtraFactuurText { get; set; }

        public virtual Taal Taal { get; set; }
    }
}
