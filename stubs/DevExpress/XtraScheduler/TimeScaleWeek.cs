using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>A scale of weeks.</summary>
    public class TimeScaleWeek : TimeScale
    {
        public override TimeSpan Unit { get { return TimeSpan.FromDays(7); } }
        public override DateTime Floor(DateTime date) { return date.Date.AddDays(-(((int)date.DayOfWeek + 6) % 7)); }
    }
}
