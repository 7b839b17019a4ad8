/*
 * Plain result types for payments. PaymentResultCCVTerminal, with its nested Details, holds a
 * terminal payment's status, amount, URLs, receipts and terminal settings. PaymentResult is a
 * smaller outcome record with identifiers, URL, error text, flags, date and amount. None of these
 * classes carries DataContract attributes, and none adds logic.
 */
using System;

namespace Garrofen.Business.Interfaces
{
    public class PaymentResultCCVTerminal
    {
        public string Status { get; set; }
        public string Type { get; set; }
        public string Currency { get; set; }
        public decimal Amount { get; set; }
        public string Message { get; set; }
        public string Reference { get; set; }
        public string Language { get; set; }
        public string Method { get; set; }
        public string PayUrl { get; set; }
        public string ReturnUrl { get; set; }
        /// <summary>
        /// Created and LastUpdate are plain long values; no unit or conversion is applied to them
        /// here.
        /// </summary>
        public long Created { get; set; }
        public long LastUpdate { get; set; }
        public Details Details { get; set; }
    }
    public class Details
    {
        public bool PrintCustomerReceipt { get; set; }
        public bool AskCustomerIdentification { get; set; }
        public string EJournal { get; set; }
        public string JournalReceipt { get; set; }
        public long Port { get; set; }
        public bool AskCustomerSignature { get; set; }
        public string OperatingEnvironment { get; set; }
        public string MerchantLanguage { get; set; }
        public string Ip { get; set; }
        public string ManagementSystemId { get; set; }
        public string CustomerReceipt { get; set; }
        public string MerchantReceipt { get; set; }
        public string TerminalId { get; set; }
        public bool AskMerchantSignature { get; set; }
        public string AccessProtocol { get; set; }
    }

    public class PaymentResult
    {
        public string PaymentID { get; set; }
        public string PaymentUrl { get; set; }
        public string PaymentError { get; set; }
        /// <summary>
        /// Success and Pending are independent flags, both false by default, and DatePayed is
        /// DateTime.MinValue until set.
        /// </summary>
        public bool Success { get; set; }
        public bool Pending { get; set; }
        public DateTime DatePayed { get; set; }
        public decimal Amount { get; set; }

        public string Method { get; set; }

        public string ChildPaymentID { get; set; }
    }
}
