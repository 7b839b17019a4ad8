using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>A day view.</summary>
    public class DayView : SchedulerViewBase
    {
        public DayView(SchedulerControl control) : base(control, 1) { }
        public TimeRulerCollection TimeRulers { get; } = new TimeRulerCollection();
    }
}
