using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler.Reporting
{
    /// <summary>A report over a scheduler's appointments, read through its SchedulerAdapter.</summary>
    public class XtraSchedulerReport : DevExpress.XtraReports.UI.XtraReport
    {
        public SchedulerPrintAdapter SchedulerAdapter { get; set; }
        public ReportViewCollection Views { get; } = new ReportViewCollection();
    }
}
