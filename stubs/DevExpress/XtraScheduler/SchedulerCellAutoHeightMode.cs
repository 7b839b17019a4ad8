using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>How cells grow.</summary>
    public enum SchedulerCellAutoHeightMode { None, Fixed, Rows, Limited }
}
