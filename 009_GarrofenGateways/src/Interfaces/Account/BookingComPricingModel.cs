namespace Garrofen.Gateways.Interfaces.Account
{
    public enum BookingComPricingModel
    {
        /// <summary>
        /// Order fixes the int kept in table storage.
        /// </summary>
        Standard,
        OBP,
        LOS
    }
}
