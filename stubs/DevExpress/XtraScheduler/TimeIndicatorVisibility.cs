using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>When the time indicator shows.</summary>
    public enum TimeIndicatorVisibility { Always, TodayView, CurrentDate, Never }
}
