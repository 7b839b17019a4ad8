using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler.Reporting
{
    /// <summary>Prints the captions of the resources.</summary>
    public class ResourceInfo : SchedulerReportControl
    {
        public TimelineCells TimeCells { get; set; }
        public override string Text { get { return Adapter == null ? base.Text : Adapter.Describe(false); } set { base.Text = value; } }
    }
}
