using System;
using System.ComponentModel;
using System.Drawing;

namespace DevExpress.XtraScheduler.Drawing
{
    /// <summary>What lies at a point of a scheduler: resource, interval, appointment.</summary>
    public class SchedulerHitInfo
    {
        public Point HitPoint { get; set; }
        public SchedulerHitTest HitTest { get; set; }
        public Resource Resource { get; set; }
        public TimeInterval Interval { get; set; }
        public SelectableIntervalViewInfo ViewInfo { get; set; }
        public SelectableIntervalViewInfo SelectableIntervalViewInfo { get { return new SelectableIntervalViewInfo { Resource = Resource, Interval = Interval }; } }
        public bool Contains(SchedulerHitTest types) { return (HitTest & types) != 0; }
    }
}
