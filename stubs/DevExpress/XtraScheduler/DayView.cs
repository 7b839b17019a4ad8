using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>A day view.</summary>
    public class DayView : SchedulerViewBase
    {
        public override SchedulerViewType Type { get { return SchedulerViewType.Day; } }
        public DayView(SchedulerControl control) : this(control, 1) { }
        protected DayView(SchedulerControl control, int days) : base(control, days) { }
        public TimeRulerCollection TimeRulers { get; } = new TimeRulerCollection();
    }
}
