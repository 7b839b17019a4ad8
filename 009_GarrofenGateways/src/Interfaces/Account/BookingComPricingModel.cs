namespace Garrofen.Gateways.Interfaces.Account
{
    public enum BookingComPricingModel
    {
        /// <summary>
        /// Order fixes the int kept in table storage.
        /// </summary>
        Standard,
        OBP,
        LOS,
        /// <summary>
        /// Prices from the free-period request instead of the stored one-night rows (SendPricesHelper).
        /// </summary>
        ModelB
    }
}
