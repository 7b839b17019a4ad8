using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>How cells grow.</summary>
    public enum SchedulerCellAutoHeightMode { Fixed, Rows, Limited }
}
