using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>A work week view.</summary>
    public class WorkWeekView : SchedulerViewBase
    {
        public WorkWeekView(SchedulerControl control) : base(control, 5) { }
        public TimeRulerCollection TimeRulers { get; } = new TimeRulerCollection();
    }
}
