/*
 * States a reservation record can be in, from booking through invoicing and crediting.
 */
namespace Garrofen.Business.Interfaces
{
    public enum ReservationStatus
    {
        Reservation = 0,
        Confirmation = 1,
        Invoice = 2,
        Cancellation = 3,
        Block = 4,
        Error = 5,
        WithoutAccommodation = 6,
        Downloaded = 7,
        CancelledInvoice = 8,
        ExtraOrder = 9,
        ExtraInvoice = 10,
        /// <summary>
        /// From here on values are implicit, counting on from ExtraInvoice: FinalOwnerInvoice is 11
        /// and CreditCollectInvoice 17, so inserting a member above shifts them.
        /// </summary>
        FinalOwnerInvoice,
        Credit,
        CreditInvoice,
        CancellationInvoice,
        CollectInvoice,
        PartInvoice,
        CreditCollectInvoice
    }
}
