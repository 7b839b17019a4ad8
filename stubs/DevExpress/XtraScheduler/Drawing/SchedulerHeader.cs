using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler.Drawing
{
    /// <summary>A drawn day or resource header.</summary>
    public class SchedulerHeader : SelectableIntervalViewInfo
    {
        public string Caption { get; set; }
    }
}
