using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler.Drawing
{
    /// <summary>A drawn time scale header.</summary>
    public class TimeScaleHeader : SchedulerHeader
    {
        public TimeScale Scale { get; set; }
    }
}
