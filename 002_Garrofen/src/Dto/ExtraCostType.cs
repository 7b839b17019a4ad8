using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    /// <summary>
    /// Values are implicit and sequential, so new members must go at the end or stored numbers
    /// shift.
    /// </summary>
    [DataContract]
    public enum ExtraCostType
    {
        // handmatige ingave van de gebruiker zonder berekening
        [EnumMember]
        Manual,
        /// <summary>
        /// De prijs op deze regel wordt per reservering berekend (PriceToPay * 1)
        /// </summary>
        [EnumMember]
        PerReservation,
        /// <summary>
        /// De prijs op deze regel wordt per accommodatie berekend (PriceToPay * nummerOfAccommodatie)
        /// </summary>
        [EnumMember]
        PerAccommodation,
        /// <summary>
        /// De prijs op deze regel wordt per nacht berekend (PriceToPay * aantal nachten)
        /// </summary>
        [EnumMember]
        PerNight,
        /// <summary>
        /// De prijs op deze regel wordt per persoon berekend (PriceToPay * aantal personen)
        /// </summary>
        [EnumMember]
        PerPerson,
        /// <summary>
        /// De prijs op deze regel wordt per persoon per nacht berekend (PriceToPay * aantal personen * aantal nachten)
        /// </summary>
        [EnumMember]
        PerPersonPerNight,
        //// LEEFTIJDEN
        /// <summary>
        /// De prijs op deze regel wordt per baby berekend (PriceToPay * aantal babies)
        /// </summary>
        [EnumMember]
        PerBaby,
        /// <summary>
        /// De prijs op deze regel wordt per baby per nacht berekend (PriceToPay * aantal babies * aantal nachten)
        /// </summary>
        [EnumMember]
        PerBabyPerNight,
        /// <summary>
        /// De prijs op deze regel wordt per kind berekend (PriceToPay * aantal kinderen)
        /// </summary>
        [EnumMember]
        PerChild,
        /// <summary>
        /// De prijs op deze regel wordt per kind per nacht berekend (PriceToPay * aantal kinderen * aantal nachten)
        /// </summary>
        [EnumMember]
        PerChildPerNight,
        ///// MULTIPLY
        /// <summary>
        /// De prijs op deze regel wordt berekend door het bedrag te vermenigvuldigen met percentage van de huurbedrag (PriceToPay * Huurbedrag)
        /// </summary>
        [EnumMember]
        PercentageOfRent,
        /// <summary>
        /// De prijs op deze regel wordt per volwassenen berekend (PriceToPay * aantal volwassenen)
        /// </summary>
        [EnumMember]
        perAdult,
        /// <summary>
        /// De prijs op deze regel wordt per volwassenen per nacht berekend (PriceToPay * aantal volwassenen * aantal nachten)
        /// </summary>
        [EnumMember]
        PerAdultPerNight,
        /// <summary>
        /// De prijs op deze regel wordt per senioren berekend (PriceToPay * aantal senioren)
        /// </summary>
        [EnumMember]
        PerSenior,
        /// <summary>
        /// De prijs op deze regel wordt per senioren per nacht berekend (PriceToPay * aantal senioren * aantal nachten)
        /// </summary>
        [EnumMember]
        PerSeniorPerNight,
        /// <summary>
        /// De prijs op deze regel wordt per huisdier berekend (PriceToPay * aantal huisdieren)
        /// </summary>
        [EnumMember]
        PerPet,
        /// <summary>
        /// De prijs op deze regel wordt per huisdier per nacht berekend (PriceToPay * aantal huisdieren * aantal nachten)
        /// </summary>
        [EnumMember]
        PerPetPerNight,
        /// <summary>
        /// De prijs op deze regel wordt per object berekend (PriceToPay * aantal objecten)
        /// </summary>
        [EnumMember]
        PerObject,

        /// <summary>
        /// Charged as PriceToPay times the number of accommodations times the number of nights.
        /// </summary>
        [EnumMember]
        PerAccommodationPerNight,
        
        /// <summary>
        /// The XNights members follow the implicit numbering, so they must stay after PerObject to
        /// keep their values.
        /// </summary>
        [EnumMember]
        PerXNights,

        [EnumMember]
        PerPersonPerXNights,
        [EnumMember]
        PerAdultPerXNights,
        [EnumMember]
        PerChildPerXNights,
        [EnumMember]
        PerBabyPerXNights,
        [EnumMember]
        PerSeniorPerXNights,
        [EnumMember]
        PerPetPerXNights,
        [EnumMember]
        PerAccommodationPerXNights,

        /// <summary>
        /// Appended last, so it is the highest value and adding it shifted none of the others.
        /// </summary>
        [EnumMember]
        ManualPerNight
    }
}
