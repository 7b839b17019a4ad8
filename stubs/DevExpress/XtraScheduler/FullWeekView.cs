using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>A full week view.</summary>
    public class FullWeekView : SchedulerViewBase
    {
        public FullWeekView(SchedulerControl control) : base(control, 7) { }
        public TimeRulerCollection TimeRulers { get; } = new TimeRulerCollection();
    }
}
