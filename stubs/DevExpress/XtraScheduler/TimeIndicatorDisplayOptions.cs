using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>Where the current time indicator shows.</summary>
    public class TimeIndicatorDisplayOptions
    {
        public TimeIndicatorVisibility Visibility { get; set; }
        public bool ShowOverAppointment { get; set; }
    }
}
