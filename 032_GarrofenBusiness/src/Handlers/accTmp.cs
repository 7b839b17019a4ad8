/*
 * Holds accommodation data as a plain internal class with settable fields and child collections.
 * The property names and types mirror the Accommodatie fields that the handlers read, such as
 * ReserveringGroepID, MinAantalPersonen, Slaapplaatsen and IsDeleted. The class has no behavior
 * besides starting its collections out empty.
 */
using Garrofen.Data.Models;
using System;
using System.Collections.Generic;
using System.ComponentModel;

namespace Garrofen.Business.Handlers
{
    internal class accTmp
    {
        /// <summary>
        /// Every collection starts empty rather than null, so callers can add items or enumerate
        /// them straight after construction.
        /// </summary>
        public accTmp()
        {
            // SleepPlaces is a BindingList, so adding or removing items raises ListChanged
            // notifications. The other collections are plain lists that raise none.
            this.SleepPlaces = new BindingList<SleepPlace>();
            this.AccommodatieLand = new List<AccommodatieLand>(); 
            this.AccommodatieKosten = new List<AccommodatieKosten>(); 
            this.AccommodatieKenmerk = new List<AccommodatieKenmerk>();
            this.AccommodationRoom = new List<AccommodationRoom>();
        }

        public int ID { get; set; }
        public int? Code { get; set; }
        public string Locatie { get; set; }
        public DateTime? Aankomsttijd { get; set; }
        public DateTime? Vertrektijd { get; set; }
        public string Naam { get; set; }
        public int? ReserveringGroepID { get; set; }
        public string Adres { get; set; }
        public int? LandID { get; set; }
        public int? MinAantalPersonen { get; set; }
        public string Plaats { get; set; }
        public string Postcode { get; set; }
        public string GeoCode { get; set; }

        public bool PrijsPerPersoon { get; set; }
        public int? Slaapplaatsen { get; set; }
        public bool HuisdierenToegestaan { get; set; }
        public int AantalHuisdieren { get; set; }
        public string UrlWebsite { get; set; }
        public bool AfrekenenUitPoule { get; set; }
        public int? ColorHeader { get; set; }
        public int? KleurInPlanbord { get; set; }
        public int? Grootboekrekening { get; set; }
        public AccommodationAvailability AccommodationAvailability { get; set; }
        public int? Eigenaar { get; set; }
        public int? ParkID { get; set; }
        /// <summary>
        /// Holds a nullable date where a bool might be expected. In the handlers, a null value on
        /// the matching Accommodatie field marks a record that is not deleted.
        /// </summary>
        public DateTime? IsDeleted { get; set; }
        public BindingList<SleepPlace> SleepPlaces { get;  set; }
        public IList<AccommodatieLand> AccommodatieLand { get; set; }
        public IList<AccommodatieKosten> AccommodatieKosten { get; set; }
        public IList<AccommodatieKenmerk> AccommodatieKenmerk { get; set; }
        public IList<AccommodationRoom> AccommodationRoom { get; set; }
        /// <summary>
        /// BabyCountWithoutBed and RecommendedSortOrder have internal setters, so only code in this
        /// assembly can assign them, while anyone can read them.
        /// </summary>
        public int? BabyCountWithoutBed { get; internal set; }
        public int RecommendedSortOrder { get; internal set; }
        public int? PersonsIncludedInRent { get; set; }
    }
}
