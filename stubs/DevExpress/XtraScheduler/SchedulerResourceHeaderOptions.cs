using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>How resource headers show.</summary>
    public class SchedulerResourceHeaderOptions
    {
        public bool RotateCaption { get; set; } = true;
        public int Height { get; set; }
    }
}
