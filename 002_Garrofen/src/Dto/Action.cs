using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    /// <summary>
    /// Acties zijn in staat om de garrofen-site geheel te veranderen naar de wensen van de park-eigenaar. 
    /// Wanneer men een idee heeft kan men dit delen met garrofen en kan dit wellicht meteen worden uitgevoerd in de site. 
    /// Acties zijn niet geheel vrij, intern kunnen deze verschillende waarden bevatten en zo bepalen waar ze wel/niet op van toepassing zijn.
    /// Acties gelden niet voor alle objecten van een park!
    /// Een actie kan bijvoorbeeld interactief worden weergegeven (wordt duurder naarmate men later boekt), of in algemene teksten te worden getoond. 
    /// Simpelweg om afwijkend gedrag te vertonen in de kortingsmotor (3e nacht is gratis bijvoorbeeld). Acties krijgen een uniek ID mee
    /// De Actie API geeft overzicht van alle acties die voor huidig park van toepassing zijn. Wanneer de actie gebahseerd is op interacitie met de bookingswebsite zal de actieprijs worden overschreven.
    /// </summary>
    [DataContract]
    public class Action
    {
        /// <summary>
        /// Geldig vanaf booking datum
        /// </summary>
        [DataMember]
        public DateTime FromBookingDate { get; set; }
        /// <summary>
        /// Geldig tot en met booking datum
        /// </summary>
        [DataMember]
        public DateTime UntilBookingDate { get; set; }
        /// <summary>
        /// Datum aankomst vanaf 
        /// </summary>
        [DataMember]
        public DateTime FromArrivalDate { get; set; }
        /// <summary>
        /// Datum aankomst tot en met
        /// </summary>
        [DataMember]
        public DateTime UntilArrivalDate { get; set; }
        /// <summary>
        /// Identifies the action. DepartureForGroup.ActionId, DeparturePeriod.ActionId and
        /// ActionText.ActionId hold this value.
        /// </summary>
        [DataMember]
        public int Id { get; set; }
        /// <summary>
        /// Internal name of the action. Texts shown to the customer come from Texts, per language.
        /// </summary>
        [DataMember]
        public string Name { get; set; }

        /// <summary>
        /// Voor welke leeftijd geldt deze korting
        /// </summary>
        [DataMember]
        public AgeKind ForAge { get; set; }
        /// <summary>
        /// Minimal amount of nights for the discount to be applied
        /// </summary>
        [DataMember]
        public int? MinNumberOfNights { get; set; }
        /// <summary>
        /// Upper bound on the number of nights, the counterpart of MinNumberOfNights. Null leaves
        /// the bound open.
        /// </summary>
        [DataMember]
        public int? MaxNumberOfNights { get; set; }
        /// <summary>
        /// Hoeveel dagen voor aankomst is deze actie geldig
        /// </summary>
        [DataMember]
        public int? DaysBeforeArrival { get; set; }
        /// <summary>
        /// Moet de klant een kortingsrcode hebben
        /// </summary>
        [DataMember]
        public bool OnlyWithCouponCode { get; set; }
        /// <summary>
        /// Is de korting alleen geldig wanneer iemand met een bepaalde leeftijd meegaat
        /// </summary>
        [DataMember]
        public bool OnlyForAge { get; set; }
        /// <summary>
        /// Marks the action as a volume discount. This class holds only the flag, not the volume
        /// rule itself.
        /// </summary>
        [DataMember]
        public bool IsVolumeDiscount { get; set; }
        /// <summary>
        /// The code to match when OnlyWithCouponCode is true.
        /// </summary>
        [DataMember]
        public string CouponCode { get; set; }
        /// <summary>
        /// Hoeveel procent korting geeft deze actie
        /// </summary>
        [DataMember]
        public decimal PercentageDiscount { get; set; }
        /// <summary>
        /// Hoeveel bedragkorting geeft deze actie
        /// </summary>
        [DataMember]
        public decimal AmountDiscount { get; set; }
        /// <summary>
        /// The park this action belongs to. Null leaves the park unset.
        /// </summary>
        [DataMember]
        public int? ParkID { get; set; }
        /// <summary>
        /// Is deze actie een percentage korting
        /// </summary>
        [DataMember]
        public bool IsPercentageDiscount { get; set; }
        /// <summary>
        /// Teksten die getoond worden aan de klant
        /// </summary>
        [DataMember]
        public List<ActionText> Texts { get; set; }
        /// <summary>
        /// Op welke accommodaties is deze korting geldig
        /// </summary>
        [DataMember]
        public List<int> Objects { get; set; }
        /// <summary>
        /// Hoeveel dagen voor aankomst is deze actie geldig.
        /// </summary>
        [DataMember]
        public int? MinDaysBeforeArrival { get; set; }
    }
}
