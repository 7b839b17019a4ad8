// Stand-in for the Exact Online .NET client (not served here): only the members this project calls.
using System;
using ExactOnline.Client.Sdk.Helpers;

namespace ExactOnline.Client.Models.Financial
{
    /// <summary>An open item a customer still owes.</summary>
    [ExactEndpoint("read/financial/ReceivablesList", "HID")]
    public class ReceivablesList
    {
        public long HID { get; set; }
        public Guid? AccountId { get; set; }
        public double Amount { get; set; }
        public int? InvoiceNumber { get; set; }
        public string Description { get; set; }
    }
}
