/*
 * Describes one traveller on a reservation: personal details, identity document, vehicle plate,
 * address and stay dates, with display labels looked up in ResourceStrings. No property carries a
 * validation attribute. The dates, country and document type are nullable, so unknown values stay
 * null.
 */
namespace Garrofen.Online.Models
{
    using Garrofen.Data.Models;
    using Garrofen.Dto.Resources;

    using System;
    using System.ComponentModel.DataAnnotations;

    public class ReizigerDto
    {
        [Display(Name = "GeboorteDatumLabel", ResourceType = typeof(ResourceStrings))]
        public DateTime? Geboortedatum { get; set; }

        /// <summary>
        /// Stored on its own. Nothing here derives it from Geboortedatum, so whoever fills the
        /// object sets both.
        /// </summary>
        [Display(Name = "LeeftijdLabel", ResourceType = typeof(ResourceStrings))]
        public int Leeftijd { get; set; }

        public int ID { get; set; }

        [Display(Name = "Naam", ResourceType = typeof(ResourceStrings))]
        public string Naam { get; set; }

        [Display(Name = "EmailLabel", ResourceType = typeof(ResourceStrings))]
        public string Email { get; set; }

        [Display(Name = "KentekenLabel", ResourceType = typeof(ResourceStrings))]
        public string Kenteken { get; set; }

        [Display(Name = "IdKaartLabel", ResourceType = typeof(ResourceStrings))]
        public string IdKaart { get; set; }

        [Display(Name = "TelefoonLabel", ResourceType = typeof(ResourceStrings))]
        public string Telefoon { get; set; }

        [Display(Name = "AdresLabel", ResourceType = typeof(ResourceStrings))]
        public string Adres { get; set; }

        [Display(Name = "PostcodeLabel", ResourceType = typeof(ResourceStrings))]
        public string Postcode { get; set; }

        [Display(Name = "PlaatsLabel", ResourceType = typeof(ResourceStrings))]
        public string Plaats { get; set; }

        /// <summary>
        /// Nullable here, unlike GastViewModel.Land, so a missing country stays null instead of
        /// becoming 0.
        /// </summary>
        [Display(Name = "LandLabel", ResourceType = typeof(ResourceStrings))]
        public int? Land { get; set; }

        /// <summary>
        /// Nullable enum from Garrofen.Data.Models, where null means no document type was given.
        /// </summary>
        [Display(Name = "IdKaartTypeLabel", ResourceType = typeof(ResourceStrings))]
        public IdKaartType? IdKaartType { get; set; }

        [Display(Name = "IdKaartDatumLabel", ResourceType = typeof(ResourceStrings))]
        public DateTime? IdKaartDatum { get; set; }

        /// <summary>
        /// Not nullable, so a value that was not bound defaults to the enum's zero member.
        /// </summary>
        [Display(Name = "GeslachtLabel", ResourceType = typeof(ResourceStrings))]
        public Geslacht Geslacht { get; set; }

        /// <summary>
        /// Per-traveller arrival and departure, kept apart from the reservation's Aankomstdatum and
        /// Vertrekdatum. No check here requires Vertrek to be after Aankomst.
        /// </summary>
        [Display(Name = "AankomstLabel", ResourceType = typeof(ResourceStrings))]
        public DateTime? Aankomst { get; set; }

        [Display(Name = "VertrekLabel", ResourceType = typeof(ResourceStrings))]
        public DateTime? Vertrek { get; set; }
    }
}
