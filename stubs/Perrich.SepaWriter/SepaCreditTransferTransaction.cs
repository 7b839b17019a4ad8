// Stand-in for Perrich.SepaWriter (not served here): only the members this project calls.
namespace Perrich.SepaWriter
{
    public class SepaCreditTransferTransaction
    {
        public SepaIbanData Creditor { get; set; }
        public decimal Amount { get; set; }
        public string Currency { get; set; } = "EUR";
        public string EndToEndId { get; set; }
        public string Id { get; set; }
        public string Description { get; set; }
        /// <summary>The unstructured remittance text the creditor sees.</summary>
        public string RemittanceInformation { get; set; }
    }
}
