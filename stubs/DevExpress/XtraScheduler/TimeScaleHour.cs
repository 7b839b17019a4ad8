using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>A scale of hours.</summary>
    public class TimeScaleHour : TimeScale
    {
        public override TimeSpan Unit { get { return TimeSpan.FromHours(1); } }
    }
}
