/*
 * Describes a promotion rule: its validity window, its value and value kind, coupon needs, night
 * limits, tiers and channel flags, plus links to accommodations, texts, prices and reservation
 * lines. Two validity dates are read from the linked discount period and are not stored, and one
 * counter lives only in memory.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;
using Garrofen.Data.Interfaces;

namespace Garrofen.Data.Models
{
    /// <summary>
    /// Een actie binnen een account
    /// </summary>
    public class Actie : IBusinessEntity, IDatumtijdLaatstGewijzigd, IIsDeleted
    {
        /// <summary>
        /// Every collection starts as an empty list, so code can add to a new Actie or loop over
        /// its collections without null checks.
        /// </summary>
        public Actie()
        {
            ActieAccommodatie = new List<ActieAccommodatie>();
            ActieOmschrijving = new List<ActieOmschrijving>();
            ReserveringRegels = new List<ReserveringRegel>();
            ActiePrijzen = new List<ActiePrijs>();
            ActieStaffel = new List<ActieStaffel>();
        }

        public int? ParkID { get; set; }
        /// <summary>
        /// Een optionele externe ID voor deze entiteit
        /// </summary>
        public string ExternID { get; set; }

        /// <summary>
        /// Marked as a row-version concurrency token, so an Entity Framework update fails when the
        /// row changed after it was read.
        /// </summary>
        [Timestamp]
        public byte[] TimeStamp { get; set; }

        public int ID { get; set; }

        public string Naam { get; set; }

        public int Soort { get; set; }

        public int Actiefdagen { get; set; }

        public DateTime ActieVanaf { get; set; }

        public DateTime ActieTotEnMet { get; set; }

        public decimal Waarde { get; set; }

        public bool AlleenOverVerblijfPeriode { get; set; }

        public int WaardeSoort { get; set; }

        public int KortingPeriode { get; set; }

        public bool CouponCodeVereist { get; set; }

        public string CouponCode { get; set; }

        public bool MagCombineren { get; set; }
        public int? MinAantalNachten { get; set; }
        public int? MaxAantalNachten { get; set; }

        public int? AantalNachtenVoorAankomst { get; set; }

        public int? MinAantalNachtenVoorAankomst { get; set; }

        public bool MeenemenInBellVillaTor { get; set; }

        public bool IsKorting { get; set; }

        public bool StaffelCumulatief { get; set; }

        public Guid? GUID { get; set; }

        public DateTime? DatumtijdLaatstGewijzigd { get; set; }

        public DateTime? IsDeleted { get; set; }

        public bool Optioneel { get; set; }

        /// <summary>
        /// Not stored, so it exists only on the in-memory object and starts at zero.
        /// </summary>
        [NotMapped]
        public int AantalKerenToegepast { get; set; }
        /// <summary>
        /// Read through Kortingperiode1, so it is null when no period is linked or loaded, and the
        /// empty setter discards any assigned value.
        /// </summary>
        [NotMapped]
        public DateTime? GeldigVanaf { get { return Kortingperiode1?.Vanaf; } set { } }
        [NotMapped]
        public DateTime? GeldigTotEnMet { get { return Kortingperiode1?.TotEnMet; } set { } }

        public virtual Kortingperiode Kortingperiode1 { get; set; }
        public virtual IList<ActieAccommodatie> ActieAccommodatie { get; set; }
        public virtual IList<ActieOmschrijving> ActieOmschrijving { get; set; }
        /// <summary>
        /// Typed as List, unlike the other collections, which are IList.
        /// </summary>
        public virtual List<ActieStaffel> ActieStaffel { get; set; }
        public virtual IList<ReserveringRegel> ReserveringRegels { get; set; }
        public virtual IList<ActiePrijs> ActiePrijzen { get; set; }

        public bool SendToBooking { get; set; }
        public string BookingPromotionId { get; set; }
        public bool SendToAirbnb { get; set; }
    }
}
