/*
 * A tour operator row with its address, commission and free fields, owning four agreement lists
 * and its reservations; the constructor fills every collection so a new instance never has a null
 * list, and Actief reads Disabled and IsDeleted together to decide whether it can take new
 * bookings.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using Garrofen.Data.Interfaces;

namespace Garrofen.Data.Models
{
    /// <summary>
    /// Tour operator (reseller) with its commission, price agreements (Prijzen), allotments
    /// (Voorraad), costs and actions that apply to its bookings.
    /// </summary>
    public class Touroperator : IBusinessEntity, IDatumtijdLaatstGewijzigd, IIsDeleted
    {
        public Touroperator()
        {
            // The agreement lists are BindingLists, which raise ListChanged events when items are
            // added, removed or changed; the reservations below are a plain List.
            Prijzen = new BindingList<TouroperatorPrijs>();
            Voorraad = new BindingList<TouroperatorVoorraad>();
            Costs = new BindingList<TouroperatorCosts>();
            Actions = new BindingList<TouroperatorAction>();
            Reservering = new List<Reservering>();
        }

        public int ID { get; set; }
        public string Naam { get; set; }
        public string Adres { get; set; }
        public string Postcode { get; set; }
        public string Plaats { get; set; }
        public int Land { get; set; }
        public decimal Provisie { get; set; }
        public decimal? BtwPercentage { get; set; }
        public string ChannelManagerCode { get; set; }
        /// <summary>
        /// Setting this alone turns Actief false without deleting the row.
        /// </summary>
        public bool Disabled { get; set; }
        public bool VerrekenenMetEigenaar { get; set; }
        public string Vrijveld1 { get; set; }
        public string Vrijveld2 { get; set; }
        public string Vrijveld3 { get; set; }
        public string Vrijveld4 { get; set; }
        public string Vrijveld5 { get; set; }
        public DateTime? DatumtijdLaatstGewijzigd { get; set; }
        /// <summary>
        /// Holds the moment of deletion; null means the row is not deleted, which Actief requires.
        /// </summary>
        public DateTime? IsDeleted { get; set; }

        public virtual BindingList<TouroperatorPrijs> Prijzen { get; set; }
        public virtual BindingList<TouroperatorVoorraad> Voorraad { get; set; }
        public virtual BindingList<TouroperatorCosts> Costs { get; set; }
        public virtual BindingList<TouroperatorAction> Actions { get; set; }
        public virtual ICollection<Reservering> Reservering { get; set; }

        /// <summary>Offered for new bookings: not disabled and not deleted.</summary>
        public bool Actief => !Disabled && IsDeleted == null;
    }
}
