using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler.Reporting
{
    /// <summary>Prints the appointments of each resource over the interval, week by week.</summary>
    public class FullWeek : SchedulerReportControl
    {
        public override string Text { get { return Adapter == null ? base.Text : Adapter.Describe(true); } set { base.Text = value; } }
    }
}
