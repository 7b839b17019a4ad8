using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>The time scales of a timeline.</summary>
    public class TimeScaleCollection : UserInterfaceObjectCollection<TimeScale>
    {
        public void AddRange(TimeScale[] scales) { foreach (var s in scales) Add(s); }
    /// <summary>Replaces the scales with year, quarter, month, week, day and hour scales.</summary>
    public void LoadDefaults()
    {
        Clear();
        foreach (var s in new TimeScale[] { new TimeScaleYear(), new TimeScaleQuarter(), new TimeScaleMonth(), new TimeScaleWeek(), new TimeScaleDay(), new TimeScaleHour() }) Add(s);
    }
    }
}
