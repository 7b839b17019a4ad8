// Stand-in for the Exact Online .NET client (not served here): only the members this project calls.
using System;
using ExactOnline.Client.Sdk.Helpers;

namespace ExactOnline.Client.Models.SalesEntry
{
    [ExactEndpoint("salesentry/SalesEntryLines", "ID")]
    public class SalesEntryLine
    {
        public Guid ID { get; set; }
        public Guid? EntryID { get; set; }
        public int? LineNumber { get; set; }
        public double AmountDC { get; set; }
        public double AmountFC { get; set; }
        public string Description { get; set; }
        public Guid? GLAccount { get; set; }
        public string GLAccountCode { get; set; }
        public string CostCenter { get; set; }
        public string VATCode { get; set; }
        public double? VATAmountDC { get; set; }
        public double? VATAmountFC { get; set; }
        public double? VATBaseAmountDC { get; set; }
        public double? VATBaseAmountFC { get; set; }
        public double? VATPercentage { get; set; }
    }
}
