/*
 * Entity for an extra cost item with a base price, dated price rows, per-language descriptions and
 * many pricing and booking rules stored as columns. ActuelePrijs resolves the current price from
 * the ExtraKostenPrijs rows and falls back to PrijsInclusiefBtw. GetOmschrijving picks a
 * description from ExtraKostenLand, with Land 1 as the fallback. A Timestamp column guards
 * concurrent updates, and several members are NotMapped or left out of data-contract
 * serialization.
 */
using Garrofen.Data.Interfaces;
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;
using System.Linq;
using System.Runtime.Serialization;

namespace Garrofen.Data.Models
{
    public class ExtraKosten : IBusinessEntity, IDatumtijdLaatstGewijzigd, IIsDeleted
    {
        /// <summary>
        /// Starting the four collections empty lets a fresh instance take related rows directly,
        /// and lets GetOmschrijving and ActuelePrijs run on it.
        /// </summary>
        public ExtraKosten()
        {
            this.AccommodatieKosten = new List<AccommodatieKosten>();
            this.ExtraKostenLand = new List<ExtraKostenLand>();
            this.ExtraKostenPrijs = new List<ExtraKostenPrijs>();
            this.ReserveringRegels = new List<ReserveringRegel>();
        }

        public Nullable<int> ParkID { get; set; }
        public string ExternID { get; set; }
        public CostApplicableTo CostApplicableTo { get; set; }
        [NotMapped]
        public int AfbeeldingLength { get; set; }
        [NotMapped]
        public decimal ActuelePrijs
        {
            get
            {
                // A null price list means only the base PrijsInclusiefBtw applies.
                if (this.ExtraKostenPrijs == null)
                {
                    return this.PrijsInclusiefBtw;
                }
                decimal num;
                num = decimal.Zero;
                // Walks the rows by ascending VanafDatum and keeps overwriting num, so the result
                // is the price of the latest row that has already started. For example, rows
                // priced 10 and 12 that started in the past plus a row priced 15 that starts in
                // the future give 12.
                foreach (ExtraKostenPrijs current in 
                    from k in this.ExtraKostenPrijs
                    orderby k.VanafDatum
                    select k)
                {
                    if (current.VanafDatum <= DateTime.Now)
                    {
                        num = current.Prijs;
                    }
                }
                // Zero means the list is empty or no row has started yet. A started row priced at
                // exactly 0 also lands here and is replaced by PrijsInclusiefBtw.
                if (num == decimal.Zero)
                {
                    num = this.PrijsInclusiefBtw;
                }
                return num;
            }
        }
        public bool Disabled { get; set; }


        /// <summary>
        /// Image bytes are kept out of data-contract serialization.
        /// </summary>
        [IgnoreDataMember]
        public byte[] Afbeelding { get; set; }

        public int ID { get; set; }
        public string Code { get; set; }
        public string Eenheid { get; set; }
        public decimal PrijsInclusiefBtw { get; set; }
        public bool AltijdToevoegen { get; set; }
        public bool PayOnArrival { get; set; }
        public bool KortingOvernemen { get; set; }
        public PrijsSoort PrijsSoort { get; set; }
        public Nullable<int> Xdagen { get; set; }
        public Nullable<int> XdagenFirstDay { get; set; }
        public Nullable<int> XdagenSecondDay { get; set; }
        public Nullable<int> NumberOfFreeItems { get; set; }
        public int BtwPercentage { get; set; }
        public string Memo { get; set; }
        public bool TeruggaveBijAnnuleren { get; set; }
        public bool CancelConformPercentage { get; set; }
        public bool OnlineTeBoeken { get; set; }
        public Nullable<Guid> Guid { get; set; }
        public Nullable<int> Grootboekrekening { get; set; }
        public string SpecificatieCode { get; set; }
        public bool MaxPrijs { get; set; }
        public decimal PrijsInclusiefBtwMax { get; set; }
        public PrijsSoort MaxSoort { get; set; }
        public bool OmzetVoorEigenaar { get; set; }
        public bool MinPrijs { get; set; }
        public decimal PrijsInclusiefBtwMin { get; set; }
        public PrijsSoort MinSoort { get; set; }
        public LeeftijdGroep Leeftijdgroepen { get; set; }
        public Nullable<int> MaxAantal { get; set; }
        public Nullable<System.DateTime> DatumtijdLaatstGewijzigd { get; set; }
        public Nullable<System.DateTime> IsDeleted { get; set; }
        public bool InHuurVoorPercentage { get; set; }
        public bool BerekenenOverInclusief { get; set; }
        public bool VanTotDatum { get; set; }
        public Nullable<System.DateTime> AankomstVanaf { get; set; }
        public Nullable<System.DateTime> AankomstTotEnMet { get; set; }
        public int Regelnummer { get; set; }
        public bool AlwaysCalculateForFullStay { get; set; }
        public Nullable<decimal> Voorraad { get; set; }
        public string CostCondition { get; set; }
        public int KostenSoortTD { get; set; }
        public InbegrepenBijHuur IngebrepenBijHuur { get; set; }
        public string Group { get; set; }
        public bool ProvisieBerekenen { get; set; }
        public bool KostenTouroperatorBerekenen { get; set; }
        public string ChannelId { get; set; }
        public decimal KortingEigenaren { get; set; }
        public bool IsOptionalForOwner { get; set; }
        public bool ExcludeFromInvoice { get; set; }
        public Nullable<bool> CanSpecifyDate { get; set; }
        public Nullable<int> AantalCorrectie { get; set; }

        public virtual IList<AccommodatieKosten> AccommodatieKosten { get; set; }
        public virtual BtwPercentage BtwPercentage1 { get; set; }
        public virtual IList<ExtraKostenLand> ExtraKostenLand { get; set; }
        public virtual IList<ExtraKostenPrijs> ExtraKostenPrijs { get; set; }
        /// <summary>
        /// Reservation and arrangement collections are excluded from data-contract serialization,
        /// so a serialized cost item carries no lines or arrangement links.
        /// </summary>
        [IgnoreDataMember]
        public virtual IList<ReserveringRegel> ReserveringRegels { get; set; }
        [IgnoreDataMember]
        public virtual IList<InformationalReservationLine> InformationalReservationLines { get; set; }
        [IgnoreDataMember]
        public virtual IList<ArrangementExtraKosten> ArrangementExtraKostens { get; set; }

        /// <summary>
        /// Finds the first ExtraKostenLand row whose Land equals taal, falls back to Land 1, and
        /// returns that row's Omschrijving. For example, taal 3 with rows only for Land 1 and 2
        /// gives the Land 1 text. A null or empty list gives string.Empty, no match on either value
        /// gives an empty string, and a matched row with a null Omschrijving gives null.
        /// </summary>
        public string GetOmschrijving(int taal = 1)
        {
            if (this.ExtraKostenLand == null || this.ExtraKostenLand.Count == 0)
            {
                return string.Empty;
            }
            ExtraKostenLand extraKostenLand = this.ExtraKostenLand.Where((ExtraKostenLand e) => e.Land == taal).FirstOrDefault<ExtraKostenLand>();
            if (extraKostenLand == null)
            {
                extraKostenLand = this.ExtraKostenLand.Where((ExtraKostenLand e) => e.Land == 1).FirstOrDefault();
            }
            if (extraKostenLand != null)
            {
                return extraKostenLand.Omschrijving;
            }
            return "";
        }


        /// <summary>
        /// Always asks for Land 1, so if there is no Land 1 row it returns an empty string even
        /// when other languages exist.
        /// </summary>
        public string Omschrijving
        {
            get
            {
                return GetOmschrijving();
            }
        }

        /// <summary>
        /// EF concurrency token: saving from a stale copy fails instead of overwriting a newer
        /// change.
        /// </summary>
        [Timestamp]
        public byte[] TimeStamp { get; set; }

        public override string ToString()
        {
            return Code;
        }


        [NotMapped]
        public decimal RestStock { get; set; }

    }
}
