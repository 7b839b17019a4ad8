using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>A work week view.</summary>
    public class WorkWeekView : DayView
    {
        public override SchedulerViewType Type { get { return SchedulerViewType.WorkWeek; } }
        public WorkWeekView(SchedulerControl control) : base(control, 5) { }
    }
}
