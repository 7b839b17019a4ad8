using System;
using System.ComponentModel;

namespace DevExpress.XtraScheduler
{
    /// <summary>Appointment flyout settings.</summary>
    public class SchedulerOptionsFlyout
    {
        public bool SubjectAutoHeight { get; set; }
        public bool ShowEndDate { get; set; } = true;
    }
}
