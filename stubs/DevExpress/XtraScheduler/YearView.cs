using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>A year view.</summary>
    public class YearView : SchedulerViewBase
    {
        public override SchedulerViewType Type { get { return SchedulerViewType.Year; } }
        public YearView(SchedulerControl control) : base(control, 365) { }
        public bool UseOptimizedScrolling { get; set; }
    }
}
