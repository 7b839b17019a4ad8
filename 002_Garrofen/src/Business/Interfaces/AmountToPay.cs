namespace Garrofen.Business.Interfaces
{
    /// <summary>
    /// Because of the Payment Modules, the (web) booking form
    /// needs to have an AmountToPay as input
    /// </summary>
    public enum AmountToPay
    {
        /// <summary>
        /// Values are implicit, so Partially = 0 is also the default for an unset field.
        /// </summary>
        Partially,
        Total,
        Choice
    }
}
