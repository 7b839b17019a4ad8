// Stand-in for the Exact Online .NET client (not served here): only the members this project calls.
using System;
using System.Collections.Generic;
using ExactOnline.Client.Sdk.Helpers;

namespace ExactOnline.Client.Models.FinancialTransaction
{
    /// <summary>A cash (bank/cash book) entry with its lines.</summary>
    [ExactEndpoint("financialtransaction/CashEntries", "EntryID")]
    public class CashEntry
    {
        public Guid EntryID { get; set; }
        public string JournalCode { get; set; }
        public short? FinancialPeriod { get; set; }
        public short? FinancialYear { get; set; }
        public short? Status { get; set; }
        public int? EntryNumber { get; set; }
        public string StatusDescription { get; set; }
        public List<CashEntryLine> CashEntryLines { get; set; }
    }
}
