using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler.Reporting
{
    /// <summary>A print view: how many intervals it spans.</summary>
    public abstract class ReportViewBase : Component, ISupportInitialize
    {
        public int VisibleIntervalCount { get; set; } = 1;
        public int VisibleResourceCount { get; set; }
        public SchedulerGroupType GroupType { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }
}
