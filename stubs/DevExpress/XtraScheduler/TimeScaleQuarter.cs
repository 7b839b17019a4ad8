using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>A scale of quarters.</summary>
    public class TimeScaleQuarter : TimeScale
    {
        public override TimeSpan Unit { get { return TimeSpan.FromDays(91); } }
        public override DateTime Floor(DateTime date) { return new DateTime(date.Year, (date.Month - 1) / 3 * 3 + 1, 1); }
    }
}
