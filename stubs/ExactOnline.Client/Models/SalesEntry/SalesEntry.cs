// Stand-in for the Exact Online .NET client (not served here): only the members this project calls.
using System;
using System.Collections.Generic;
using ExactOnline.Client.Sdk.Helpers;

namespace ExactOnline.Client.Models.SalesEntry
{
    /// <summary>A sales journal entry (invoice) with its lines.</summary>
    [ExactEndpoint("salesentry/SalesEntries", "EntryID")]
    public class SalesEntry
    {
        public Guid EntryID { get; set; }
        public double AmountDC { get; set; }
        public double AmountFC { get; set; }
        public Guid? Customer { get; set; }
        public string Description { get; set; }
        public DateTime? EntryDate { get; set; }
        public int? EntryNumber { get; set; }
        public int? InvoiceNumber { get; set; }
        public string Journal { get; set; }
        public string PaymentCondition { get; set; }
        public string PaymentReference { get; set; }
        public double? Rate { get; set; }
        public short? ReportingPeriod { get; set; }
        public short? ReportingYear { get; set; }
        public short? Status { get; set; }
        public int? Type { get; set; }
        public string YourRef { get; set; }
        public List<SalesEntryLine> SalesEntryLines { get; set; }
    }
}
