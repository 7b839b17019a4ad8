using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>A scale of years.</summary>
    public class TimeScaleYear : TimeScale
    {
        public override TimeSpan Unit { get { return TimeSpan.FromDays(365); } }
        public override DateTime Floor(DateTime date) { return new DateTime(date.Year, 1, 1); }
    }
}
