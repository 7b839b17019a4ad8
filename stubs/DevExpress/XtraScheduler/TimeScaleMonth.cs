using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>A scale of months.</summary>
    public class TimeScaleMonth : TimeScale
    {
        public override TimeSpan Unit { get { return TimeSpan.FromDays(30); } }
        public override DateTime Floor(DateTime date) { return new DateTime(date.Year, date.Month, 1); }
    }
}
