using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler.Reporting
{
    /// <summary>A report control that prints from its report's scheduler adapter.</summary>
    public abstract class SchedulerReportControl : DevExpress.XtraReports.UI.XRControl
    {
        public ReportViewBase View { get; set; }
        protected SchedulerPrintAdapter Adapter { get { return (RootReport as XtraSchedulerReport)?.SchedulerAdapter; } }
    }
}
