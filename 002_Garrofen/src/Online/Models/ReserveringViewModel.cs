/*
 * Gathers what is shown for one reservation: guest, dates, party makeup, money totals, emergency
 * contact, cost lines and travellers. The constructor creates empty line and traveller lists, so
 * views can loop over them without null checks, while Gast and Arrivals start null. Only
 * AantalPersonen carries validation.
 */
namespace Garrofen.Online.Models
{
    using Garrofen.Dto.Resources;

    using System;
    using System.Collections.Generic;
    using System.ComponentModel.DataAnnotations;

    public class ReserveringViewModel
    {
        /// <summary>
        /// Not created by the constructor, so it stays null until assigned.
        /// </summary>
        public List<DateTime> Arrivals { get; set; }

        public bool IsCancelled { get; set; }

        public ReserveringViewModel()
        {
            // Created here so that a freshly built model renders with zero lines and zero
            // travellers instead of hitting null.
            ReserveringRegels = new List<ReserveringRegelDto>();
            Reizigers = new List<ReizigerDto>();
        }

        public int ID { get; set; }

        public GastViewModel Gast { get; set; }

        /// <summary>
        /// A DateTime that is not nullable defaults to DateTime.MinValue when not bound, as do the
        /// arrival and departure dates.
        /// </summary>
        [Display(Name = "DatumLabel", ResourceType = typeof(ResourceStrings))]
        public DateTime Datum { get; set; }

        [Display(Name = "AankomstLabel", ResourceType = typeof(ResourceStrings))]
        public DateTime Aankomstdatum { get; set; }

        [Display(Name = "VertrekLabel", ResourceType = typeof(ResourceStrings))]
        public DateTime Vertrekdatum { get; set; }

        [Display(Name = "Memo", ResourceType = typeof(ResourceStrings))]
        public string Memo { get; set; }

        [Display(Name = "ReserveringnummerLabel", ResourceType = typeof(ResourceStrings))]
        public int Reserveringnummer { get; set; }

        /// <summary>
        /// Range 1 to int.MaxValue: 0 or a negative count fails with MinAantalPersonenMessage.
        /// Because the int defaults to 0, an unbound value also fails.
        /// </summary>
        [Display(Name = "AantalPersonenLabel", ResourceType = typeof(ResourceStrings))]
        [Range(1, int.MaxValue, ErrorMessageResourceName = "MinAantalPersonenMessage", ErrorMessageResourceType = typeof(ResourceStrings))]
        public int AantalPersonen { get; set; }

        [Display(Name = "AantalJongerenLabel", ResourceType = typeof(ResourceStrings))]
        public int AantalJongeren { get; set; }

        [Display(Name = "AantalKindLabel", ResourceType = typeof(ResourceStrings))]
        public int AantalKind { get; set; }

        [Display(Name = "AantalBabyLabel", ResourceType = typeof(ResourceStrings))]
        public int AantalBaby { get; set; }

        [Display(Name = "AantalSeniorLabel", ResourceType = typeof(ResourceStrings))]
        public int AantalSenior { get; set; }

        [Display(Name = "AantalHuisdierenLabel", ResourceType = typeof(ResourceStrings))]
        public int AantalHuisdier { get; set; }

        [Display(Name = "BookingForOther", ResourceType = typeof(ResourceStrings))]
        public bool BookingForOther { get; set; }

        /// <summary>
        /// A plain string with no validation, whatever BookingForOther holds.
        /// </summary>
        [Display(Name = "OtherGuest", ResourceType = typeof(ResourceStrings))]
        public string OtherGuest { get; set; }

        /// <summary>
        /// Shares AantalHuisdierenLabel with AantalHuisdier but holds a separate value; nothing
        /// here links the two.
        /// </summary>
        [Display(Name = "AantalHuisdierenLabel", ResourceType = typeof(ResourceStrings))]
        public int Huisdier { get; set; }

        [Display(Name = "TotaalLabel", ResourceType = typeof(ResourceStrings))]
        [DataType(DataType.Currency)]
        public decimal TotaalInclusiefBtw { get; set; }

        [Display(Name = "BetaaldLabel", ResourceType = typeof(ResourceStrings))]
        [DataType(DataType.Currency)]
        public decimal Betaald { get; set; }

        /// <summary>
        /// Not computed from TotaalInclusiefBtw and Betaald here; all three totals are set on their
        /// own.
        /// </summary>
        [Display(Name = "OpenstaandLabel", ResourceType = typeof(ResourceStrings))]
        [DataType(DataType.Currency)]
        public decimal Openstaand { get; set; }

        /// <summary>
        /// The emergency contact name and number reuse the general Naam and Telefoon labels.
        /// </summary>
        [Display(Name = "Naam", ResourceType = typeof(ResourceStrings))]
        public string BijNood { get; set; }

        [Display(Name = "TelefoonLabel", ResourceType = typeof(ResourceStrings))]
        public string BijNoodNummer { get; set; }

        public List<ReserveringRegelDto> ReserveringRegels { get; set; }

        public List<ReizigerDto> Reizigers { get; set; }
    }
}
