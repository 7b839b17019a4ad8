namespace Garrofen.Business.Interfaces.Models
{
    public enum ReserveringLayoutType
    {
        Booking,
        Confirmation,
        Invoice,
        Cancellation,
        Order,
        InvoiceOrder,
        FinalSettlement,
        CollectiveInvoice,
        /// <summary>
        /// As 032's DocumentHelper names the layouts (numbered as 030's LayoutType): the reservation
        /// is the booking layout, the note the order, the final account the final settlement; the
        /// credit documents come after 030's numbers.
        /// </summary>
        Reservation = Booking,
        NoteDocument = Order,
        InvoiceWithFinalAccountDocument = FinalSettlement,
        InvoiceWithCreditDocument = 15,
        CreditDocument = 16
    }
}
