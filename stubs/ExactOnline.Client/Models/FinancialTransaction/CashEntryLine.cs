// Stand-in for the Exact Online .NET client (not served here): only the members this project calls.
using System;
using ExactOnline.Client.Sdk.Helpers;

namespace ExactOnline.Client.Models.FinancialTransaction
{
    [ExactEndpoint("financialtransaction/CashEntryLines", "ID")]
    public class CashEntryLine
    {
        public Guid ID { get; set; }
        public Guid? Account { get; set; }
        public DateTime? Date { get; set; }
        public Guid? GLAccount { get; set; }
        public double AmountDC { get; set; }
        public double AmountFC { get; set; }
        public int? OurRef { get; set; }
        public string Description { get; set; }
    }
}
