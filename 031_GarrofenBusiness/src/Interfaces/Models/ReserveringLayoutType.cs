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
        CollectiveInvoice
    }
}
