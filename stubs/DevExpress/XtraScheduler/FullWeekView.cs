using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>A full week view.</summary>
    public class FullWeekView : DayView
    {
        public override SchedulerViewType Type { get { return SchedulerViewType.FullWeek; } }
        public FullWeekView(SchedulerControl control) : base(control, 7) { }
    }
}
