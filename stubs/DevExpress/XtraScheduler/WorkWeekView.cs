using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>A work week view.</summary>
    public class WorkWeekView : SchedulerViewBase
    {
        public override SchedulerViewType Type { get { return SchedulerViewType.WorkWeek; } }
        public WorkWeekView(SchedulerControl control) : base(control, 5) { }
        public TimeRulerCollection TimeRulers { get; } = new TimeRulerCollection();
    }
}
