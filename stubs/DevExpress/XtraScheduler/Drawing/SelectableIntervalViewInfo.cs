using System;
using System.ComponentModel;
using System.Drawing;

namespace DevExpress.XtraScheduler.Drawing
{
    /// <summary>A drawn cell or header: its interval, resource and bounds.</summary>
    public class SelectableIntervalViewInfo
    {
        public TimeInterval Interval { get; set; }
        public Resource Resource { get; set; }
        public Rectangle Bounds { get; set; }
        public bool Selected { get; set; }
    public SelectableIntervalViewInfo ParentCell { get; set; }
    public object ParentLine { get; set; }
    }
}
