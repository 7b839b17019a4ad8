using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>A ruler of hours beside a day view.</summary>
    public class TimeRuler
    {
        public string Caption { get; set; }
        public bool Visible { get; set; } = true;
        public bool AlwaysShowTopRowTime { get; set; }
        public bool ShowMinutes { get; set; }
        public bool UseClientTimeZone { get; set; } = true;
        public string TimeZoneId { get; set; }
    }
}
