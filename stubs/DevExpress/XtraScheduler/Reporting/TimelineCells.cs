using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler.Reporting
{
    /// <summary>Prints the appointments of each resource over the interval.</summary>
    public class TimelineCells : SchedulerReportControl
    {
        public override string Text { get { return Adapter == null ? base.Text : Adapter.Describe(true); } set { base.Text = value; } }
    }
}
