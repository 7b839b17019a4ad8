using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>A Gantt view: a timeline with dependencies.</summary>
    public class GanttView : TimelineView
    {
        public GanttView(SchedulerControl control) : base(control) { }
    }
}
