using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>A month view.</summary>
    public class MonthView : SchedulerViewBase
    {
        public override SchedulerViewType Type { get { return SchedulerViewType.Month; } }
        public MonthView(SchedulerControl control) : base(control, 35) { }
    }
}
