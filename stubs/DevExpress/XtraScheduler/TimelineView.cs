using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>A timeline view: resources as lines, time scales as columns.</summary>
    public class TimelineView : SchedulerViewBase
    {
        public TimelineView(SchedulerControl control) : base(control, 14) { }
        public TimeScaleCollection Scales { get; } = new TimeScaleCollection();
        public SchedulerCellsAutoHeightOptions CellsAutoHeightOptions { get; } = new SchedulerCellsAutoHeightOptions();
        public bool TimelineScrollBarVisible { get; set; } = true;
        public int GroupSeparatorWidth { get; set; }
    int firstVisibleResourceIndex;
    public int FirstVisibleResourceIndex { get { return firstVisibleResourceIndex; } set { firstVisibleResourceIndex = value; Control?.Invalidate(); } }
    public override SchedulerViewType Type { get { return this is GanttView ? SchedulerViewType.Gantt : SchedulerViewType.Timeline; } }
        public SelectionBarOptions SelectionBar { get; } = new SelectionBarOptions();
        public TimeIndicatorDisplayOptions TimeIndicatorDisplayOptions { get; } = new TimeIndicatorDisplayOptions();
    }
}
