using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>Range control settings.</summary>
    public class SchedulerOptionsRangeControl
    {
        public bool AllowChangeActiveView { get; set; } = true;
    }
}
