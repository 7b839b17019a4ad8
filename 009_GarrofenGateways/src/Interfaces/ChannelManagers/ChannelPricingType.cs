namespace Garrofen.Gateways.Interfaces.ChannelManagers
{
    public enum ChannelPricingType
    {
        NotApplicable,
        /// <summary>
        /// Default 0 means no pricing applies; the order fixes the stored numeric values.
        /// </summary>
        PerStay,
        PerPersonPerStay,
        PerNight,
        PerPersonPerNight,
        PercentageOfTotalStay,
        PercentageOfTotalStayPerPerson,
        PerPet,
        PerPetPerNight,
        CalculateFromCost
    }
}
