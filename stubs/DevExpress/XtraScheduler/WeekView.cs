using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>A week view.</summary>
    public class WeekView : SchedulerViewBase
    {
        public override SchedulerViewType Type { get { return SchedulerViewType.Week; } }
        public WeekView(SchedulerControl control) : base(control, 7) { }
    }
}
