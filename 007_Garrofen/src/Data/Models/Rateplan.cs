/*
 * Holds one rate plan: validity from Vanaf to TotenMet, deposit and payment terms, surcharges,
 * per-day stay limits, policy and meal types, and child rows linking it to prices, costs,
 * accommodations, closed dates, per-language texts and channel settings. Several [NotMapped]
 * members hold values worked out elsewhere, such as prices after the plan, and are not stored with
 * it.
 */
using Garrofen.Data.Interfaces;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations.Schema;

namespace Garrofen.Data.Models
{
    public class Rateplan : IBusinessEntity, IIsDeleted, IDatumtijdLaatstGewijzigd
    {
        /// <summary>
        /// Starts all six child collections empty; Costs is a BindingList, so bound controls are
        /// notified of its adds and removes, while the rest are plain Lists. UsedActions is not set
        /// here and is null until assigned.
        /// </summary>
        public Rateplan()
        {
            this.Prices = new List<RateplanPrice>();
            this.RateplanLand = new List<RateplanLand>();
            this.RateplanClosed = new List<RateplanClosed>();
            this.RateplanChannelSettings = new List<RateplanChannelSetting>();
            this.RateplanAccommodation = new List<RateplanAccommodation>();
            this.Costs = new BindingList<RateplanCosts>();
        }

        /// <summary>
        /// Displays as Naam alone, so a plan with no name yields null.
        /// </summary>
        public override string ToString()
        {
            return this.Naam;
        }

        public int? ParkID { get; set; }

        public string ExternID { get; set; }

        public int ID { get; set; }

        public DateTime? IsDeleted { get; set; }
        public DateTime? DatumtijdLaatstGewijzigd { get; set; }

        public string Naam { get; set; }

        public DateTime Vanaf { get; set; }

        public DateTime TotenMet { get; set; }

        public bool CanCombine { get; set; }

        public int? Aanbetalingsperiode { get; set; }

        public decimal? Aanbetalingspercentage { get; set; }

        public int? AanbetalingsVoorNa { get; set; }

        public int? AanbetalingsDatumsoort { get; set; }

        public int? Betaalperiode { get; set; }

        public int? BetaalVoorNa { get; set; }

        public int? BetaalDatumsoort { get; set; }

        /// <summary>
        /// [NotMapped] here and below keeps a member out of the database mapping, so
        /// PriceAfterPlan, ExtraCostPrice, TotalPriceAfterPlan, ForAccommodation, UsedActions and
        /// AfbeeldingLength are lost when the plan is reloaded.
        /// </summary>
        [NotMapped]
        public decimal? PriceAfterPlan { get; set; }

        [NotMapped]
        public decimal ExtraCostPrice { get; set; }

        [NotMapped]
        public decimal? TotalPriceAfterPlan { get; set; }

        [NotMapped]
        public int? ForAccommodation { get; set; }

        public int MinBookNightsBefore { get; set; }

        public bool OnlineAvailable { get; set; }
        public PolicyType PolicyType { get; set; }

        public MealType MealType { get; set; }

        /// <summary>
        /// Pairs of an int and a decimal, read as Item1 and Item2 since the tuple elements are
        /// unnamed.
        /// </summary>
        [NotMapped]
        public List<(int, decimal)> UsedActions { get; set; }

        public decimal Toeslag { get; set; }

        public decimal? ToeslagSingle { get; set; }

        public decimal? ToeslagTriple { get; set; }

        public decimal? ToeslagQuad { get; set; }

        public decimal? ToeslagExtraPerson { get; set; }

        public decimal? ToeslagExtraChild { get; set; }

        public decimal? ToeslagExtraSenior { get; set; }

        public int? MinStayMa { get; set; }

        public int? MinStayDi { get; set; }

        public int? MinStayWo { get; set; }

        public int? MinStayDo { get; set; }

        public int? MinStayVr { get; set; }

        public int? MinStayZa { get; set; }

        public int? MinStayZo { get; set; }

        public int? MaxStayMa { get; set; }

        public int? MaxStayDi { get; set; }

        public int? MaxStayWo { get; set; }

        public int? MaxStayDo { get; set; }

        public int? MaxStayVr { get; set; }

        public int? MaxStayZa { get; set; }

        public int? MaxStayZo { get; set; }

        /// <summary>
        /// Nullable here, unlike the int Aankomstdagen on Prijs; the per-day MinStay and MaxStay
        /// values on this class are nullable too.
        /// </summary>
        public int? Aankomstdagen { get; set; }

        public int? Vertrekdagen { get; set; }

        public int? Actiefdagen { get; set; }

        public bool IsPercentage { get; set; }

        public string ChannelManagerCode { get; set; }

        public bool BeschikbaarEigenwebsite { get; set; }

        public byte[] Afbeelding { get; set; }

        /// <summary>
        /// Not derived from Afbeelding by this class; it stays null unless set.
        /// </summary>
        [NotMapped]
        public int? AfbeeldingLength { get; set; }

        public virtual BindingList<RateplanCosts> Costs { get; set; }
        /// <summary>
        /// Each RateplanPrice links by PriceID only, with no navigation to a Prijs, so prices must
        /// be loaded by ID.
        /// </summary>
        public virtual List<RateplanPrice> Prices { get; set; }
        public virtual List<RateplanLand> RateplanLand { get; set; }
        public virtual List<RateplanClosed> RateplanClosed { get; set; }
        public virtual List<RateplanChannelSetting> RateplanChannelSettings { get; set; }
        public virtual List<RateplanAccommodation> RateplanAccommodation { get; set; }
    }
}
