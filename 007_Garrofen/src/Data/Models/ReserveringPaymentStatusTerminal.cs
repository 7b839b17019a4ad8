namespace Garrofen.Data.Models
{
    /// <summary>
    /// Terminal details of a payment status: what the terminal asks and the receipts it gave.
    /// </summary>
    public class ReserveringPaymentStatusTerminal
    {
        public int ID { get; set; }
        public bool PrintCustomerReceipt { get; set; }
        public bool AskCustomerIdentification { get; set; }
        public bool AskCustomerSignature { get; set; }
        public string CustomerReceipt { get; set; }
        public bool AskMerchantSignature { get; set; }
        public string MerchantReceipt { get; set; }

        public virtual ReserveringPaymentStatus ReserveringPaymentStatus { get; set; }
    }
}
