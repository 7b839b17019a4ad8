using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>A scale of days.</summary>
    public class TimeScaleDay : TimeScale
    {
        public override TimeSpan Unit { get { return TimeSpan.FromDays(1); } }
    }
}
