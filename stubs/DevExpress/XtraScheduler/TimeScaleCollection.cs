using System;
using System.ComponentModel;
using System.Collections.ObjectModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>The time scales of a timeline.</summary>
    public class TimeScaleCollection : Collection<TimeScale>
    {
        public void AddRange(TimeScale[] scales) { foreach (var s in scales) Add(s); }
    }
}
