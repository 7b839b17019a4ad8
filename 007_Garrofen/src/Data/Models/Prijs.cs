/*
 * Holds one price: an amount valid from Vanaf to Tot, stay and arrival limits, optional per-day
 * limits and amounts for seven days suffixed Ma through Zo, and child rows for descriptions,
 * periods and actions. It can point to a Rateplan through RatePlanID.
 */
using Garrofen.Data.Interfaces;
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;

namespace Garrofen.Data.Models
{
    public class Prijs : IBusinessEntity, IDatumtijdLaatstGewijzigd, IIsDeleted
    {
        /// <summary>
        /// Starts all four child lists empty so a new price can take Add calls at once; Rateplan is
        /// not set here and stays null until assigned.
        /// </summary>
        public Prijs()
        {
            Boekingstabel = new List<Boekingstabel>();
            PrijsOmschrijving = new List<PrijsOmschrijving>();
            PrijsPeriode = new List<PrijsPeriode>();
            Acties = new List<ActiePrijs>();
        }

        /// <summary>
        /// Marks this byte array as the row-version concurrency token; keep the loaded value when
        /// saving an edited price.
        /// </summary>
        [Timestamp]
        public byte[] TimeStamp { get; set; }
        public int ID { get; set; }
        public string Naam { get; set; }
        public DateTime Vanaf { get; set; }
        public DateTime Tot { get; set; }
        public int MinimumAantalNachten { get; set; }
        public decimal PrijsWaarde { get; set; }
        public int Aankomstdagen { get; set; }
        /// <summary>
        /// Nullable, unlike Aankomstdagen, and paired with the separate UseDepartureDays flag, so
        /// code must read both.
        /// </summary>
        public int? Vertrekdagen { get; set; }
        public bool UseDepartureDays { get; set; }
        public bool IsArrangementPrice { get; set; }
        public int AantalNachten { get; set; }
        public bool IsUurPrijs { get; set; }
        public bool SyncWithChannelManager { get; set; }
        public DateTime? AankomstTijd { get; set; }
        public bool NoDiscounts { get; set; }
        /// <summary>
        /// Per-day minimums are plain ints that default to 0, whereas the MaxStay and Prijs per-day
        /// values are nullable, so unset means null there.
        /// </summary>
        public int MinAantalNachtenMa { get; set; }
        public int MinAantalNachtenDi { get; set; }
        public int MinAantalNachtenWo { get; set; }
        public int MinAantalNachtenDo { get; set; }
        public int MinAantalNachtenVr { get; set; }
        public int MinAantalNachtenZa { get; set; }
        public int MinAantalNachtenZo { get; set; }
        public int? MaxStayMa { get; set; }
        public int? MaxStayDi { get; set; }
        public int? MaxStayWo { get; set; }
        public int? MaxStayDo { get; set; }
        public int? MaxStayVr { get; set; }
        public int? MaxStayZa { get; set; }
        public int? MaxStayZo { get; set; }
        public int Actiefdagen { get; set; }
        public int? RatePlanID { get; set; }
        public decimal? PrijsMa { get; set; }
        public decimal? PrijsDi { get; set; }
        public decimal? PrijsWo { get; set; }
        public decimal? PrijsDo { get; set; }
        public decimal? PrijsVr { get; set; }
        public decimal? PrijsZa { get; set; }
        public decimal? PrijsZo { get; set; }
        /// <summary>
        /// Left out of data-contract serialization, as is Boekingstabel, which keeps the rate plan
        /// and bookings out of a serialized price.
        /// </summary>
        [IgnoreDataMember]
        public virtual Rateplan Rateplan { get; set; }
        [IgnoreDataMember]
        public virtual IList<Boekingstabel> Boekingstabel { get; set; }
        public virtual IList<PrijsOmschrijving> PrijsOmschrijving { get; set; }
        public virtual IList<PrijsPeriode> PrijsPeriode { get; set; }
        public virtual IList<ActiePrijs> Acties { get; set; }
        public DateTime? DatumtijdLaatstGewijzigd { get; set; }
        public DateTime? IsDeleted { get; set; }
    }

}
