namespace Garrofen.Data.Models
{
    /// <summary>
    ///    Enum for defining whether a cost can or needs to be added to reservations, additional invoices or both.
    /// </summary>
    public enum CostApplicableTo
    {
        /// <summary>
        ///     Is possible/required for both reservations and also for additional invoices.
        /// </summary>
        ReservationAndExtraInvoice = 0,

        /// <summary>
        ///     Is possible/required for (reservations).
        /// </summary>
        ReservationOnly = 1,

        /// <summary>
        ///     Is possible/required for additional invoices.
        /// </summary>
        ExtraInvoiceOnly = 2,
        /// <summary>
        /// Other names, as 030's KostenLijstController writes them: costs for the provider are kept
        /// off additional invoices, costs for the renter only go on them.
        /// </summary>
        Aanbieder = ReservationOnly,
        Huurder = ExtraInvoiceOnly,
	}
}
