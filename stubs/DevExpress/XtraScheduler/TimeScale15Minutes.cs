using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>A scale of quarter hours.</summary>
    public class TimeScale15Minutes : TimeScale
    {
        public override TimeSpan Unit { get { return TimeSpan.FromMinutes(15); } }
    }
}
